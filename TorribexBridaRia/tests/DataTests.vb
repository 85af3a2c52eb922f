''' <summary>
''' Unit tests that build small big-endian byte images by hand and check the archive, texture,
''' collision and name code against them. Yaz0 streams are decoded and round-tripped, U8 and brres
''' archives are loaded, changed and saved again, and KCL records and the terrain form are read.
''' Name lookups rely on SZSXml.xml, which the constructor loads before each test because xUnit
''' makes a new instance per test.
''' </summary>
Public Class DataTests

    Sub New()
        SZSXml.LoadAll()
    End Sub

    ''' <summary>Big-endian bytes of each value.</summary>
    Private Shared Function BE(ParamArray v As UInteger()) As Byte()
        Return v.SelectMany(Function(x) BitEndian.BigGetByte(x)).ToArray()
    End Function

    <Fact>
    Public Sub Yaz0DecodesBackReferences()
        ' Literals "abc", a short copy (6 from 3 back), a long copy (19 from 1 back), literal "z".
        Dim s As Byte() = {&H59, &H61, &H7A, &H30, 0, 0, 0, 29, 0, 0, 0, 0, 0, 0, 0, 0, &HE4, &H61, &H62, &H63, &H40, &H2, 0, 0, 1, &H7A}
        ' 0xE4 marks literals by its 1 bits, highest first; 0x40 0x02 copies 4+2 = 6 bytes from
        ' 2+1 = 3 back, and 0 0 1 copies 1+0x12 = 19 bytes from 1 back, so 3+6+19+1 = 29 matches
        ' the header's size.
        Assert.Equal("abcabcabc" & New String("c"c, 19) & "z", Text.Encoding.ASCII.GetString(SZS.decodeAll(s, s.Length)))
    End Sub

    <Fact>
    Public Sub Yaz0EncodeDecodesBack()
        Dim r As New Random(1)
        ' In every 700 bytes, 300 repeat i Mod 7 and 400 come from a seeded Random, so the data is
        ' the same on every run and only about 57% is incompressible, under the 0.8 bound.
        Dim b As Byte() = Enumerable.Range(0, 20000).Select(Function(i) CByte(If(i Mod 700 < 300, i Mod 7, r.Next(256)))).ToArray()
        Dim e As Byte() = SZS.Encode(b)
        Assert.True(e.Length < b.Length * 0.8)
        Assert.Equal(b, SZS.decodeAll(e, e.Length))
    End Sub

    <Fact>
    Public Sub U8ReadsSubdirectoriesAndWritesTheSameArchive()
        Dim names As Byte() = Text.Encoding.ASCII.GetBytes(ChrW(0) & "." & ChrW(0) & "course.kcl" & ChrW(0) & "sub" & ChrW(0) & "a.bin" & ChrW(0) & "z.bin" & ChrW(0))
        ' Six 12-byte nodes from 0x20 plus 30 name bytes give the 0x66 header size; "." ends
        ' before node 6 and "sub" before node 5, so a.bin sits in sub and z.bin back in ".".
        Dim made As New List(Of Byte)(BE(&H55AA382DUI, &H20, &H66, &HA0, 0, 0, 0, 0,
            &H1000000UI, 0, 6, &H1000001UI, 0, 6, 3, &HA0, 32, &H100000EUI, 1, 5, 18, &HC0, 3, 24, &HE0, 2))
        made.AddRange(names)
        ' Pads to 0xA0, the data offset in the header and course.kcl's node.
        made.AddRange(New Byte(&HA0 - made.Count - 1) {})
        made.AddRange(Enumerable.Range(1, 32).Select(Function(i) CByte(i)))
        ' 0xC0 plus 3 bytes plus 29 of padding reaches 0xE0, where z.bin's node places it.
        made.AddRange({7, 8, 9}) : made.AddRange(New Byte(28) {})
        made.AddRange({5, 6})
        Dim items = SZS.LoadFile(SZS.Encode(made.ToArray()), Nothing, Nothing)
        Assert.Equal({"./course.kcl", "./sub/a.bin", "./z.bin"}, items.Select(Function(i) i.name))
        Assert.Equal(12, items(0).header.Length)
        Assert.Equal({7, 8, 9}, items(1).data.Select(Function(x) CInt(x)))
        Assert.Equal(made.ToArray(), SZS.SaveFile(items, False))
    End Sub

    <Fact>
    Public Sub BresRebuildsFromChangedTexture()
        ' Header, root group at 0x18, groups of one entry at 0x50 and 0x78, names at 0xA0, TEX0 at 0xC0, MDL0 at 0x110.
        Dim b As New List(Of Byte)(BE(&H62726573UI, &HFEFF0000UI, &H118, &H100001, &H726F6F74UI, &H90,
            &H38, 2, &HFFFF0000UI, 0, 0, 0, 0, 0, &H8C, &H38, 0, 0, &H8C, &H60,
            &H28, 1, &HFFFF0000UI, 0, 0, 0, 0, 0, &H54, &H70,
            &H28, 1, &HFFFF0000UI, 0, 0, 0, 0, 0, &H34, &H98, 3, &H74657800UI, 3, &H6D646C00UI))
        b.AddRange(New Byte(&HC0 - b.Count - 1) {})
        ' Width and height 4 at 0x1C, format 1 (I8) at 0x20, one level, and the data offset 0x40,
        ' so Tex0's header is 0x40 bytes long.
        b.AddRange(BE(&H54455830UI, &H50, 1, 0, &H40, 0, 0, &H40004, 1, 1, 0, 0, 0, 0, 0, 0))
        b.AddRange(Enumerable.Range(0, 16).Select(Function(i) CByte(i * 16)))
        b.AddRange(BE(&H4D444C30UI, 8))
        Dim items = SZS.LoadFile(SZS.SaveFile(New List(Of SZSData) From {New SZSData With {.name = "./course_model.brres", .data = b.ToArray()}}, True), Nothing, Nothing)
        Dim bres As BRES = items(0)
        Assert.Equal({"tex", "mdl"}, bres.Children.Select(Function(c) c.name))
        Assert.IsType(Of Tex0)(bres.Children(0))
        Assert.IsType(Of Mdl0)(bres.Children(1))
        bres.Children(0).data(5) = 99
        bres = SZS.LoadFile(SZS.SaveFile(items, False), Nothing, Nothing)(0)
        ' Child data offset 5 is brres offset 0xC0 + 0x40 + 5 = 0x105.
        b(&H105) = 99
        Assert.Equal(b.ToArray(), bres.fullData)
        Assert.Equal(99, bres.Children(0).data(5))
    End Sub

    <Fact>
    Public Sub KCLPlaneWritesAndReadsItsRecord()
        Dim p As New KCLPlane With {.size = 2.5F, .point = 1, .slopeNormal = 2, .direction1Normal = 3, .direction2Normal = 4, .direction3Normal = 5, .terrainType = &H123}
        Dim b(17) As Byte
        p.CopyTo(b, 2)
        ' 2.5 is 0x40200000 as a big-endian single; writing at offset 2 leaves the first two bytes
        ' zero.
        Assert.Equal({0, 0, &H40, &H20, 0, 0, 0, 1, 0, 2, 0, 3, 0, 4, 0, 5, 1, &H23}, b.Select(Function(x) CInt(x)))
        Dim q As New KCLPlane(b, 2)
        Assert.Equal({2.5F, 1, 2, 3, 4, 5, &H123}, {q.size, q.point, q.slopeNormal, q.direction1Normal, q.direction2Normal, q.direction3Normal, q.terrainType})
    End Sub

    <Fact>
    Public Sub TerrainAnalysisCountsFlags()
        ' Triangles from 0x3C (offset 0x2C, one record before), four flags, octree at 0x7C.
        Dim b As New List(Of Byte)(BE(0, 0, &H2C, &H7C, 0, &H3FC00000, &HC0000000UI, &H40400000))
        b.AddRange(New Byte(&H3C - b.Count - 1) {})
        For Each f As UInteger In {0, &H47, 0, 0}
            b.AddRange(BE(0, 0, 0, f))
        Next
        ' The 12-byte header must exist before fullData is set, since the setter splits at the
        ' current header length.
        Dim kcl As New SZSData With {.header = New Byte(11) {}}
        kcl.fullData = b.ToArray()
        Using form As New FormTerrainAnalysis(kcl)
            Dim rows = form.TerrainDataGridView.Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell).Select(Function(c) c.Value)))
            ' Three of the four flags are 0 and one is 0x47, hence 75% and 25%.
            Assert.Equal({"Road|0|75.0%|0000", "Boost Ramp|No flips|25.0%|0047"}, rows)
            Assert.Equal({1.5D, -2D, 3D}, {form.xNumericUpDown.Value, form.yNumericUpDown.Value, form.zNumericUpDown.Value})
        End Using
    End Sub

    <Theory>
    <InlineData(7, "1 flip", &H27)>
    <InlineData(0, "3", &H60)>
    Public Sub KclVariantValueFromNameOrNumber(type As UShort, name As String, value As UShort)
        Assert.Equal(value, SZSXml.GetKclVariantValue(type, name))
        Assert.Equal(name, SZSXml.GetKclVariant(value))
    End Sub

    <Fact>
    Public Sub KclTypeValueFromName()
        Assert.Equal(CUShort(&HC), SZSXml.GetKclTypeValue(SZSXml.GetKclType(&HC)))
        ' One name for each of the 32 values of the low 5 bits.
        Assert.Equal(32, SZSXml.kcltypes.Count)
    End Sub

    <Theory>
    <InlineData("itembox", &H65)>
    <InlineData("1234", &H1234)>
    Public Sub ItemIDToAndFromName(name As String, id As UShort)
        Dim fromName As ItemID = name
        Assert.Equal(id, CUShort(fromName))
        Dim fromId As ItemID = id
        Assert.Equal(name, fromId.ToString())
    End Sub
End Class
