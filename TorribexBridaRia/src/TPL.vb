''' <summary>Class that encapsulates a tpl texture file in BridaRia.</summary>
''' <remarks>
''' The header is the file's first 16 bytes, ending with the first image header's offset; data holds
''' the rest, so file offset n is data offset n - 16.
''' </remarks>
<Serializable()> _
Public Class TPL
    Inherits SZSData

    ''' <summary>Size of the image, filled when decoded.</summary>
    Public Width, Height As Integer

    <NonSerialized()> Private bmp As Bitmap

    ''' <summary>Reads the whole tpl file.</summary>
    Public Sub New(ByVal bytes As Byte())
        header = New Byte(15) {}
        fullData = bytes
    End Sub

    ''' <summary>Offset in data of the image header: height, width, format, data offset.</summary>
    Private Function Image() As Integer
        Return CInt(BigUInt32(header, 12)) - 16
    End Function

    Public Function GetFormat() As SZSImage.TextureFormat
        Return CType(BigUInt32(data, Image() + 4), SZSImage.TextureFormat)
    End Function

    ''' <summary>The image, decoded once until Clean.</summary>
    Public Function ToBitmap() As Bitmap
        If bmp Is Nothing Then
            Height = BigUInt16(data, Image())
            Width = BigUInt16(data, Image() + 2)
            bmp = SZSImage.Decode(data, CInt(BigUInt32(data, Image() + 8)) - 16, Width, Height, GetFormat())
        End If
        Return bmp
    End Function

    ''' <summary>Drops the decoded bitmap, so the next ToBitmap decodes data again.</summary>
    Public Sub Clean()
        bmp = Nothing
    End Sub
End Class
