''' <summary>
''' Converts arrays of Color pixels into packed texture bytes: CMPR block compression, the intensity
''' formats I4, I8, IA4 and IA8, and the direct-color formats RGB565, RGB5A3 and RGBA8. Each Import
''' function takes a pixel array and returns a new byte array, and the module keeps no state between
''' calls. ImportCMPR cuts an 8x8 tile into four 4x4 blocks. ImportCMPRBlock then picks two endpoint
''' colors for each block and uses Dist and Lowest to choose a 2-bit palette index per pixel. To565
''' and To5A3 pack 16-bit colors for both the compressed endpoints and the per-pixel importers,
''' passing each result through LUT.Swap16 before it is written.
''' </summary>
Module Importer

    ''' <summary>
    ''' Expects at least 64 pixels stored row by row, 8 per row, so pixel (x, y) is col(x + y * 8).
    ''' The four quadrants are gathered in the order top-left, top-right, bottom-left, bottom-right,
    ''' and their 8-byte results land at offsets 0, 8, 16 and 24 of the 32-byte output.
    ''' </summary>
    Public Function ImportCMPR(ByVal col() As Color) As Byte()
        Dim outstream(0 To 31) As Byte
        Dim block(0 To 15) As Color
        Dim i As Int32 = 0, x As Int32 = 0, y As Int32 = 0

        For y = 0 To 3
            For x = 0 To 3
                block(i) = col(x + (y * 8)) : i += 1
            Next
        Next

        ImportCMPRBlock(block).CopyTo(outstream, 0)
        ' The block buffer is reused for every quadrant, so i must restart at 0. The previous
        ' quadrant's bytes have already been copied out.
        i = 0

        For y = 0 To 3
            For x = 4 To 7
                block(i) = col(x + (y * 8)) : i += 1
            Next
        Next

        ImportCMPRBlock(block).CopyTo(outstream, 8)
        i = 0

        For y = 4 To 7
            For x = 0 To 3
                block(i) = col(x + (y * 8)) : i += 1
            Next
        Next

        ImportCMPRBlock(block).CopyTo(outstream, 16)
        i = 0

        For y = 4 To 7
            For x = 4 To 7
                block(i) = col(x + (y * 8)) : i += 1
            Next
        Next

        ImportCMPRBlock(block).CopyTo(outstream, 24)
        Return outstream

    End Function

    ''' <summary>
    ''' Compresses 16 pixels into 8 bytes: two 16-bit endpoint colors, then 4 bytes of 2-bit
    ''' indices. The endpoints are the per-channel minimum and maximum, so they need not be colors
    ''' that occur in the block. Only the minimum alpha is tracked, since it alone chooses the
    ''' palette below.
    ''' </summary>
    Private Function ImportCMPRBlock(ByVal col() As Color) As Byte()
        Dim outstream(0 To 7) As Byte
        ' Each bound starts at the opposite end of the 0–255 range, so after the loop it holds the
        ' block's true extreme.
        Dim maxR As Int32 = 0, maxG As Int32 = 0, maxB As Int32 = 0, minR As Int32 = &HFF, minG As Int32 = &HFF, minB As Int32 = &HFF, minA As Int32 = &HFF

        ' Find the extent of the color block bounds. The line between these two will be the transform.
        For Each c As Color In col
            If c.R < minR Then
                minR = c.R
            End If
            If c.R > maxR Then
                maxR = c.R
            End If
            If c.G < minG Then
                minG = c.G
            End If
            If c.G > maxG Then
                maxG = c.G
            End If
            If c.B < minB Then
                minB = c.B
            End If
            If c.B > maxB Then
                maxB = c.B
            End If
            If c.A < minA Then
                minA = c.A
            End If
        Next

        ' opaque
        Dim c1 As Color
        Dim c2 As Color
        Dim c3 As Color
        Dim c4 As Color

        Dim r2 As Int32
        Dim g2 As Int32
        Dim b2 As Int32

        ' When every pixel has alpha above 128, the block gets four opaque colors. c1 is the
        ' maximum, c2 the minimum, and c3 and c4 lie one third and two thirds of the way from c1
        ' toward c2. Any lower alpha gives three colors plus a transparent fourth, with the
        ' extremes swapped so the minimum comes first.
        If (minA > 128) Then
            ' determine 1/3 and 2/3 points along line between.
            c1 = Color.FromArgb(maxR, maxG, maxB)
            c2 = Color.FromArgb(minR, minG, minB)

            ' red
            r2 = c1.R - ((CInt(c1.R) - c2.R) / 3)
            g2 = c1.G - ((CInt(c1.G) - c2.G) / 3)
            b2 = c1.B - ((CInt(c1.B) - c2.B) / 3)

            If r2 > 255 Then
                r2 = 255
            ElseIf r2 < 0 Then
                r2 = 0
            End If

            If g2 > 255 Then
                g2 = 255
            ElseIf g2 < 0 Then
                g2 = 0
            End If

            If b2 > 255 Then
                b2 = 255
            ElseIf b2 < 0 Then
                b2 = 0
            End If
            c3 = Color.FromArgb(r2, g2, b2)

            r2 = c2.R + ((CInt(c1.R) - c2.R) / 3)
            g2 = c2.G + ((CInt(c1.G) - c2.G) / 3)
            b2 = c2.B + ((CInt(c1.B) - c2.B) / 3)

            If r2 > 255 Then
                r2 = 255
            ElseIf r2 < 0 Then
                r2 = 0
            End If

            If g2 > 255 Then
                g2 = 255
            ElseIf g2 < 0 Then
                g2 = 0
            End If

            If b2 > 255 Then
                b2 = 255
            ElseIf b2 < 0 Then
                b2 = 0
            End If
            c4 = Color.FromArgb(r2, g2, b2)
        Else
            ' determine 1/3 and 2/3 points along line between.
            c2 = Color.FromArgb(maxR, maxG, maxB)
            c1 = Color.FromArgb(minR, minG, minB)

            ' Here c3 is the midpoint: min red 30 and max red 240 give 30 - (30 - 240) / 2 = 135.
            r2 = c1.R - ((CInt(c1.R) - c2.R) / 2)
            g2 = c1.G - ((CInt(c1.G) - c2.G) / 2)
            b2 = c1.B - ((CInt(c1.B) - c2.B) / 2)

            If r2 > 255 Then
                r2 = 255
            ElseIf r2 < 0 Then
                r2 = 0
            End If

            If g2 > 255 Then
                g2 = 255
            ElseIf g2 < 0 Then
                g2 = 0
            End If

            If b2 > 255 Then
                b2 = 255
            ElseIf b2 < 0 Then
                b2 = 0
            End If
            c3 = Color.FromArgb(r2, g2, b2)
            ' The fourth entry is fully transparent and is kept for pixels below alpha 128.
            c4 = Color.FromArgb(0, 0, 0, 0)

        End If


        ' The two branches differ only in which extreme is written first. Each value from To565 is
        ' written in BitConverter's machine byte order.
        BitConverter.GetBytes(To565(c1)).CopyTo(outstream, 0)
        BitConverter.GetBytes(To565(c2)).CopyTo(outstream, 2)

        Dim dist1 As Int32
        Dim dist2 As Int32
        Dim dist3 As Int32
        Dim dist4 As Int32

        ' index is the byte being filled, starting after the two endpoints, and offset counts the
        ' pixels already in it. Four indices fill a byte: the first pixel goes in the top two bits
        ' (shift 6) and the fourth in the bottom two (shift 0).
        Dim offset As Int32 = 0
        Dim index As Int32 = 4

        For Each c As Color In col
            ' Pixels under alpha 128 take index 3. In an opaque block this branch is never taken,
            ' because minA was above 128.
            If c.A < 128 Then
                outstream(index) = outstream(index) Or &H3 << ((3 - offset) * 2)
            Else
                dist1 = Dist(c, c1)
                dist2 = Dist(c, c2)
                dist3 = Dist(c, c3)
                dist4 = Dist(c, c4)

                ' When c4 is the transparent entry, its distance is forced to the maximum so that
                ' an opaque pixel never picks index 3.
                If (c4.A < 128) Then
                    dist4 = Int32.MaxValue
                End If

                ' Indices are ORed into bytes that start at zero, once for each of the byte's four
                ' pixels.
                outstream(index) = outstream(index) Or Lowest(dist1, dist2, dist3, dist4) << ((3 - offset) * 2)
            End If

            offset += 1
            If offset = 4 Then
                offset = 0
                index += 1
            End If
        Next
        Return outstream
    End Function

    ''' <summary>
    ''' Returns the position, 0 to 3, of the smallest distance. The comparisons are strict, so a tie
    ''' keeps the earlier index: (5, 3, 3, 9) gives 1.
    ''' </summary>
    Private Function Lowest(ByVal d1 As Int32, ByVal d2 As Int32, ByVal d3 As Int32, ByVal d4 As Int32) As Integer
        Dim lowestValue As Int32 = d1
        Dim res As Int32 = 0
        If (d2 < lowestValue) Then
            lowestValue = d2 : res = 1
        End If
        If (d3 < lowestValue) Then
            lowestValue = d3 : res = 2
        End If
        If (d4 < lowestValue) Then
            lowestValue = d4 : res = 3
        End If
        Return res
    End Function

    ''' <summary>
    ''' The square root of a square is the absolute difference, so this sums the per-channel
    ''' differences. Example: (255, 10, 20, 30) against (255, 13, 20, 25) gives 0 + 3 + 0 + 5 = 8.
    ''' Endpoints built with three-argument FromArgb have alpha 255, so the alpha term is the same
    ''' for c1, c2 and c3 and does not change which one wins.
    ''' </summary>
    Private Function Dist(ByVal c1 As Color, ByVal c2 As Color) As Integer
        Dim da As Int32 = CInt(Math.Sqrt((CInt(c1.A) - c2.A) ^ 2))
        Dim dr As Int32 = CInt(Math.Sqrt((CInt(c1.R) - c2.R) ^ 2))
        Dim dg As Int32 = CInt(Math.Sqrt((CInt(c1.G) - c2.G) ^ 2))
        Dim db As Int32 = CInt(Math.Sqrt((CInt(c1.B) - c2.B) ^ 2))
        Return da + dr + dg + db
    End Function

    ''' <summary>
    ''' Scales red and blue by 32/255 and green by 64/255, then rounds. The clamp is needed because
    ''' full intensity rounds one past the top: red 255 gives 32, which is stored as 31. Example:
    ''' (255, 128, 0) gives red 31, green 32 and blue 0, which pack to 0xFC00 before LUT.Swap16.
    ''' </summary>
    Public Function To565(ByVal c As Color) As UInt16
        Dim red As Int32 = CInt(c.R * (&H20 / &HFF))
        Dim green As Int32 = CInt(c.G * (&H40 / &HFF))
        Dim blue As Int32 = CInt(c.B * (&H20 / &HFF))

        If red > &H1F Then
            red = &H1F
        ElseIf red < 0 Then
            red = 0
        End If

        If green > &H3F Then
            green = &H3F
        ElseIf green < 0 Then
            green = 0
        End If

        If blue > &H1F Then
            blue = &H1F
        ElseIf blue < 0 Then
            blue = 0
        End If


        Dim rgb565 As UInt16 = red << 11 Or green << 5 Or blue
        Return LUT.Swap16(rgb565)
    End Function

    ''' <summary>
    ''' Alpha is scaled to 0–7. A result of 7, which alpha 208 and up reaches, selects the layout
    ''' with the top bit set and 5 bits per color, and alpha is dropped. Lower values store 3 alpha
    ''' bits above 4 bits per color. Example: alpha 100 gives 3.1, so 3, and red 255 scales to 16
    ''' and is clamped to 15.
    ''' </summary>
    Public Function To5A3(ByVal c As Color) As UInt16
        Dim alpha As Int32 = CInt(c.A * (8 / &HFF))
        If alpha > 7 Then
            alpha = 7
        End If

        Dim red As Int32
        Dim green As Int32
        Dim blue As Int32

        Dim col As Int32
        If alpha = 7 Then
            red = CInt(c.R * (&H20 / &HFF))
            If red > &H1F Then
                red = &H1F
            End If
            green = CInt(c.G * (&H20 / &HFF))
            If green > &H1F Then
                green = &H1F
            End If
            blue = CInt(c.B * (&H20 / &HFF))
            If blue > &H1F Then
                blue = &H1F
            End If

            col = &H8000 Or red << 10 Or green << 5 Or blue
        Else
            red = CInt(c.R * (16 / &HFF))
            If red > &HF Then
                red = &HF
            End If
            green = CInt(c.G * (16 / &HFF))
            If green > &HF Then
                green = &HF
            End If
            blue = CInt(c.B * (16 / &HFF))
            If blue > &HF Then
                blue = &HF
            End If

            col = alpha << 12 Or (red << 8) Or (green << 4) Or blue
        End If
        Return LUT.Swap16(CType(col, UInt16))
    End Function


    ''' <summary>
    ''' One byte per pixel: alpha in the high nibble and the RGB average scaled to 0–15 in the low
    ''' nibble. An opaque white pixel gives 16 for both halves, clamped to 15, which makes 0xFF.
    ''' </summary>
    Public Function ImportIA4(ByRef src() As Color) As Byte()
        Dim dst() As Byte = New Byte(0 To src.Length - 1) {}
        Dim offset As Int32 = 0
        For Each c As Color In src
            Dim i As Int32 = CInt(((CInt(c.R) + c.B + c.G) / 3) * (&H10 / &HFF))
            If i > &HF Then
                i = &HF
            End If

            Dim alpha As Int32 = CInt(c.A * (&H10 / &HFF))
            If alpha > &HF Then
                alpha = &HF
            End If

            dst(offset) = CType(alpha << 4 Or i, Byte)
            offset += 1
        Next
        Return dst
    End Function

    ''' <summary>
    ''' Two bytes per pixel: alpha first, then the unscaled RGB average, which never exceeds 255.
    ''' </summary>
    Public Function ImportIA8(ByRef src() As Color) As Byte()
        Dim dst() As Byte = New Byte(0 To (src.Length * 2) - 1) {}
        Dim offset As Int32 = 0
        For Each c As Color In src
            Dim i As Int32 = CInt(((CInt(c.R) + c.B + c.G) / 3))

            Dim alpha As Int32 = c.A

            dst(offset) = CType(alpha, Byte)
            dst(offset + 1) = CType(i, Byte)
            offset += 2
        Next
        Return dst
    End Function

    ''' <summary>
    ''' Packs two pixels per byte. The first pixel of each pair shifts into the high nibble and the
    ''' second into the low nibble, ORed onto the zeroed new array. Intensities 12 and 3 give 0xC3.
    ''' </summary>
    Public Function ImportI4(ByRef src() As Color) As Byte()
        Dim dst() As Byte = New Byte(0 To (src.Length / 2) - 1) {}
        Dim offset As Int32 = 0
        Dim nybble As Int32 = 0
        For Each c As Color In src
            Dim intensity As Int32 = CInt(((CInt(c.R) + c.B + c.G) / 3) * (&H10 / &HFF))
            If intensity > &HF Then
                intensity = &HF
            End If
            dst(offset) = CType(CType(intensity << ((1 - nybble) * 4), Byte) Or dst(offset), Byte)
            nybble += 1
            If nybble = 2 Then
                nybble = 0
                offset += 1
            End If
        Next
        Return dst
    End Function

    Public Function ImportI8(ByRef src() As Color) As Byte()
        Dim dst() As Byte = New Byte(src.Length - 1) {}
        Dim offset As Int32 = 0
        For Each c As Color In src
            ' The rounded average of R, G and B: (30, 60, 90) gives 60.
            Dim i As Int32 = CInt(((CInt(c.R) + c.B + c.G) / 3))

            dst(offset) = CType(i, Byte)
            offset += 1
        Next
        Return dst
    End Function

    ''' <summary>
    ''' Two bytes per pixel from To565, in the order BitConverter produces them.
    ''' </summary>
    Public Function ImportRGB565(ByRef src() As Color) As Byte()
        Dim dst() As Byte = New Byte(0 To (src.Length * 2) - 1) {}
        Dim offset As Int32 = 0
        For Each c As Color In src
            BitConverter.GetBytes(To565(c)).CopyTo(dst, offset)
            offset += 2
        Next
        Return dst
    End Function

    ''' <summary>
    ''' Two bytes per pixel from To5A3, in the order BitConverter produces them.
    ''' </summary>
    Public Function ImportRGB5A3(ByRef src() As Color) As Byte()
        Dim dst() As Byte = New Byte(0 To (src.Length * 2) - 1) {}
        Dim offset As Int32 = 0
        For Each c As Color In src
            BitConverter.GetBytes(To5A3(c)).CopyTo(dst, offset)
            offset += 2
        Next
        Return dst
    End Function

    ''' <summary>
    ''' Alpha and red of pixel n go to bytes 2n and 2n+1, and green and blue to the same positions
    ''' 32 bytes later. With 16 pixels, the AR pairs fill bytes 0–31 and the GB pairs fill bytes
    ''' 32–63.
    ''' </summary>
    Public Function ImportRGBA8(ByRef src() As Color) As Byte()
        Dim dst() As Byte = New Byte(0 To (src.Length * 4) - 1) {}
        Dim offset As Int32 = 0
        For Each c As Color In src
            dst(offset) = c.A : dst(offset + 1) = c.R
            dst(offset + 32) = c.G : dst(offset + 33) = c.B

            offset += 2
        Next
        Return dst
    End Function

End Module
