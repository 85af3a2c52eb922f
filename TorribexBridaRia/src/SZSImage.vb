''' <summary>Encodes and decodes the texture formats of TEX0 and TPL images.</summary>
Public Module SZSImage

    ''' <summary>The format codes of the texture headers.</summary>
    Public Enum TextureFormat
        I4 = 0
        I8 = 1
        IA4 = 2
        IA8 = 3
        RGB565 = 4
        RGB5A3 = 5
        RGBA8 = 6
        CMPR = 14
    End Enum

    ''' <summary>Bits per pixel of a format.</summary>
    Public Function GetBPP(ByVal format As TextureFormat) As Integer
        Select Case format
            Case TextureFormat.I4, TextureFormat.CMPR : Return 4
            Case TextureFormat.I8, TextureFormat.IA4 : Return 8
            Case TextureFormat.IA8, TextureFormat.RGB565, TextureFormat.RGB5A3 : Return 16
            Case TextureFormat.RGBA8 : Return 32
        End Select
        Throw New NotSupportedException(Localization.GetString("FormatUnsupported"))
    End Function

    ''' <summary>Blocks are 8x8 at 4 bits per pixel, 8x4 at 8 and 4x4 above.</summary>
    Private Sub BlockSize(ByVal format As TextureFormat, ByRef bw As Integer, ByRef bh As Integer)
        bw = If(GetBPP(format) <= 8, 8, 4)
        bh = If(GetBPP(format) = 4, 8, 4)
    End Sub

    ''' <summary>Bytes of a w x h image, padded to whole blocks.</summary>
    Public Function GetSize(ByVal w As Integer, ByVal h As Integer, ByVal format As TextureFormat) As Integer
        Dim bw, bh As Integer
        BlockSize(format, bw, bh)
        Return ((w + bw - 1) \ bw) * ((h + bh - 1) \ bh) * bw * bh * GetBPP(format) \ 8
    End Function

    ''' <summary>
    ''' Writes colours (x, y) into data from offset, block by block in rows; each block's colours go
    ''' in row order to Importer's function for the format.
    ''' </summary>
    Public Sub Encode(ByVal data As Byte(), ByVal offset As Integer, ByVal colours As Color(,), ByVal format As TextureFormat)
        Dim bw, bh As Integer
        BlockSize(format, bw, bh)
        Dim w As Integer = colours.GetLength(0), h As Integer = colours.GetLength(1)
        Dim col(bw * bh - 1) As Color
        For by As Integer = 0 To h - 1 Step bh
            For bx As Integer = 0 To w - 1 Step bw
                For i As Integer = 0 To col.Length - 1
                    Dim x As Integer = bx + i Mod bw, y As Integer = by + i \ bw
                    col(i) = If(x < w And y < h, colours(x, y), Color.Empty)
                Next
                Dim b As Byte()
                Select Case format
                    Case TextureFormat.I4 : b = ImportI4(col)
                    Case TextureFormat.I8 : b = ImportI8(col)
                    Case TextureFormat.IA4 : b = ImportIA4(col)
                    Case TextureFormat.IA8 : b = ImportIA8(col)
                    Case TextureFormat.RGB565 : b = ImportRGB565(col)
                    Case TextureFormat.RGB5A3 : b = ImportRGB5A3(col)
                    Case TextureFormat.RGBA8 : b = ImportRGBA8(col)
                    Case Else : b = ImportCMPR(col) ' GetBPP refused every other format.
                End Select
                b.CopyTo(data, offset)
                offset += b.Length
            Next
        Next
    End Sub

    ''' <summary>Reads a w x h image of the format from data at offset.</summary>
    Public Function Decode(ByVal data As Byte(), ByVal offset As Integer, ByVal w As Integer, ByVal h As Integer, ByVal format As TextureFormat) As Bitmap
        Dim bw, bh As Integer
        BlockSize(format, bw, bh)
        Dim bmp As New Bitmap(w, h)
        For by As Integer = 0 To h - 1 Step bh
            For bx As Integer = 0 To w - 1 Step bw
                For i As Integer = 0 To bw * bh - 1
                    Dim x As Integer = bx + i Mod bw, y As Integer = by + i \ bw
                    If x < w And y < h Then bmp.SetPixel(x, y, DecodePixel(data, offset, i, format))
                Next
                offset += bw * bh * GetBPP(format) \ 8
            Next
        Next
        Return bmp
    End Function

    ''' <summary>Colour of pixel p (in row order) of the block at s.</summary>
    Private Function DecodePixel(ByVal d As Byte(), ByVal s As Integer, ByVal p As Integer, ByVal format As TextureFormat) As Color
        Dim v As Integer
        Select Case format
            Case TextureFormat.I4
                v = ((d(s + p \ 2) >> (4 - 4 * (p Mod 2))) And 15) * 17
                Return Color.FromArgb(v, v, v)
            Case TextureFormat.I8
                Return Color.FromArgb(d(s + p), d(s + p), d(s + p))
            Case TextureFormat.IA4
                v = (d(s + p) And 15) * 17
                Return Color.FromArgb((d(s + p) >> 4) * 17, v, v, v)
            Case TextureFormat.IA8
                v = d(s + 2 * p + 1)
                Return Color.FromArgb(d(s + 2 * p), v, v, v)
            Case TextureFormat.RGB565
                Return Colour565(BigUInt16(d, s + 2 * p))
            Case TextureFormat.RGB5A3
                v = BigUInt16(d, s + 2 * p)
                If v >= &H8000 Then Return Color.FromArgb(X5(v >> 10 And 31), X5(v >> 5 And 31), X5(v And 31))
                Return Color.FromArgb((v >> 12) * 255 \ 7, (v >> 8 And 15) * 17, (v >> 4 And 15) * 17, (v And 15) * 17)
            Case TextureFormat.RGBA8
                Return Color.FromArgb(d(s + 2 * p), d(s + 2 * p + 1), d(s + 2 * p + 32), d(s + 2 * p + 33))
        End Select
        ' CMPR: four 8-byte 4x4 sub-blocks, two 565 colours then 2-bit indices, first pixel highest.
        Dim q As Integer = s + 8 * ((p \ 32) * 2 + (p Mod 8) \ 4)
        Dim c0 As Integer = BigUInt16(d, q), c1 As Integer = BigUInt16(d, q + 2)
        Dim k As Integer = d(q + 4 + (p \ 8) Mod 4) >> (6 - 2 * (p Mod 4)) And 3
        Dim a As Color = Colour565(c0), b As Color = Colour565(c1)
        If k < 2 Then Return If(k = 0, a, b)
        If c0 > c1 Then Return Color.FromArgb(((4 - k) * a.R + (k - 1) * b.R) \ 3, ((4 - k) * a.G + (k - 1) * b.G) \ 3, ((4 - k) * a.B + (k - 1) * b.B) \ 3)
        If k = 2 Then Return Color.FromArgb((CInt(a.R) + b.R) \ 2, (CInt(a.G) + b.G) \ 2, (CInt(a.B) + b.B) \ 2)
        Return Color.FromArgb(0, 0, 0, 0)
    End Function

    Private Function Colour565(ByVal v As Integer) As Color
        Return Color.FromArgb(X5(v >> 11), (v >> 5 And 63) << 2 Or (v >> 9 And 3), X5(v And 31))
    End Function

    ''' <summary>Widens 5 bits to 8.</summary>
    Private Function X5(ByVal v As Integer) As Integer
        Return v << 3 Or v >> 2
    End Function
End Module
