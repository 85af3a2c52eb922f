''' <summary>Reads and writes course archives: Yaz0 compression around a U8 archive.</summary>
Public Module SZS

    ''' <summary>Decodes a Yaz0 stream of length bytes, header included.</summary>
    Public Function decodeAll(ByVal data As Byte(), ByVal length As Integer) As Byte()
        ' The output size is the 32-bit field at offset 4 of the 16-byte header, the same field
        ' Encode writes, and decoding starts at offset 16.
        Dim dst(CInt(BigUInt32(data, 4)) - 1) As Byte
        ' s reads from data and d writes to dst; code is the current flag byte and bits is how
        ' many of its flags are left.
        Dim s As Integer = 16, d As Integer = 0, code As Integer = 0, bits As Integer = 0
        ' Stops when dst is full or when length input bytes are used, whichever comes first.
        While d < dst.Length AndAlso s < length
            ' A new flag byte is read every eight operations. Flags are taken from the top bit
            ' down, with a left shift at the end of each step.
            If bits = 0 Then
                code = data(s) : s += 1 : bits = 8
            End If
            ' A set flag means one literal byte.
            If (code And &H80) <> 0 Then
                dst(d) = data(s) : d += 1 : s += 1
            Else
                ' A clear flag means a back-reference. Its distance is the low nibble of b1 and
                ' all of b2, plus one, so b1 = &H31 and b2 = &H05 copy from 262 bytes back.
                Dim b1 As Integer = data(s), b2 As Integer = data(s + 1)
                s += 2
                Dim copy As Integer = d - (((b1 And &HF) << 8) Or b2) - 1
                ' A high nibble of 1 to 15 gives lengths 3 to 17, so &H31 gives 5. A nibble of 0
                ' means a third byte follows, to which &H12 is added, giving lengths 18 to 273.
                Dim n As Integer = b1 >> 4
                If n = 0 Then
                    n = data(s) + &H12 : s += 1
                Else
                    n += 2
                End If
                ' Copies one byte at a time, so a source that overlaps the output repeats bytes
                ' just written: distance 1 with length 10 repeats the last byte ten times.
                For i As Integer = 0 To n - 1
                    dst(d) = dst(copy + i) : d += 1
                Next
            End If
            code <<= 1 : bits -= 1
        End While
        Return dst
    End Function

    ''' <summary>Yaz0-encodes data, finding back-references through a hash chain.</summary>
    Public Function Encode(ByVal src As Byte()) As Byte()
        ' Writes the 16-byte header that decodeAll expects: the Yaz0 magic, the uncompressed size
        ' from BigGetByte, and eight zero bytes.
        Dim n As Integer = src.Length
        Dim out As New IO.MemoryStream
        out.Write(New Byte() {&H59, &H61, &H7A, &H30}, 0, 4)
        out.Write(BigGetByte(CUInt(n)), 0, 4)
        out.Write(New Byte(7) {}, 0, 8)
        ' Hash chains over 3-byte prefixes. For each 16-bit hash, head holds the latest position
        ' inserted, and prev links each position to the earlier one with the same hash; -1 ends a
        ' chain.
        Dim head(&HFFFF) As Integer, prev(n) As Integer
        For i As Integer = 0 To head.Length - 1 : head(i) = -1 : Next
        Dim pos As Integer = 0
        While pos < n
            ' A placeholder flag byte is written now and patched once the group's operations, up
            ' to eight, are known.
            Dim codePos As Long = out.Position, code As Integer = 0
            out.WriteByte(0)
            For bit As Integer = 7 To 0 Step -1
                If pos >= n Then Exit For
                Dim best As Integer = 0, dist As Integer = 0
                ' A match needs at least three bytes left, since Hash reads pos to pos + 2.
                If pos + 2 < n Then
                    Dim c As Integer = head(Hash(src, pos)), depth As Integer = 0
                    ' &H111 (273) is the longest length the three-byte form can hold.
                    Dim max As Integer = System.Math.Min(&H111, n - pos)
                    ' Candidates must lie within &H1000 bytes, the farthest a 12-bit distance plus
                    ' one can reach, and at most 64 are tried per position.
                    While c >= 0 AndAlso pos - c <= &H1000 AndAlso depth < 64
                        Dim l As Integer = 0
                        While l < max AndAlso src(c + l) = src(pos + l) : l += 1 : End While
                        ' dist is stored minus one to match the plus one in decodeAll.
                        If l > best Then best = l : dist = pos - c - 1
                        c = prev(c) : depth += 1
                    End While
                End If
                ' Matches shorter than three bytes are written as a literal, which a set flag
                ' marks.
                If best < 3 Then best = 1 : code = code Or (1 << bit)
                ' Each position the operation covers enters the chains, stopping at n - 3 so that
                ' Hash stays in range; pos 10 with best 4 inserts positions 10 to 13.
                For i As Integer = pos To System.Math.Min(pos + best, n - 2) - 1
                    Dim h As Integer = Hash(src, i)
                    prev(i) = head(h) : head(h) = i
                Next
                If best = 1 Then
                    out.WriteByte(src(pos))
                ElseIf best >= &H12 Then
                    out.Write(New Byte() {CByte(dist >> 8), CByte(dist And &HFF), CByte(best - &H12)}, 0, 3)
                Else
                    out.Write(New Byte() {CByte(((best - 2) << 4) Or (dist >> 8)), CByte(dist And &HFF)}, 0, 2)
                End If
                pos += best
            Next
            Dim endPos As Long = out.Position
            ' Flags for slots that a short final group never used stay clear. The decoder stops at
            ' the header size before it reads them.
            out.Position = codePos : out.WriteByte(CByte(code)) : out.Position = endPos
        End While
        Return out.ToArray()
    End Function

    ''' <summary>True when data starts with "Yaz0".</summary>
    Public Function IsYaz0(ByVal data As Byte()) As Boolean
        ' AndAlso checks the length first, so arrays shorter than four bytes are never indexed.
        Return data.Length >= 4 AndAlso data(0) = &H59 And data(1) = &H61 And data(2) = &H7A And data(3) = &H30
    End Function

    ''' <summary>
    ''' Mixes three bytes into 16 bits for head, so p + 2 must lie inside b.
    ''' </summary>
    Private Function Hash(ByVal b As Byte(), ByVal p As Integer) As Integer
        Return ((CInt(b(p)) << 8) Xor (CInt(b(p + 1)) << 4) Xor b(p + 2)) And &HFFFF
    End Function

    ''' <summary>
    ''' Reads a U8 archive (Yaz0-decoded first when compressed) into one item per file, named by
    ''' its path in the archive and typed by its extension.
    ''' </summary>
    Public Function LoadFile(ByVal data As Byte(), ByVal fileInfo As IO.FileInfo, ByVal form As FormMain) As List(Of SZSData)
        If IsYaz0(data) Then data = decodeAll(data, data.Length)
        ' The node table offset is read from offset 4; SaveFile writes &H20 there.
        Dim root As Integer = CInt(BigUInt32(data, 4))
        ' The size field of the root node holds the total node count, the root included.
        Dim count As Integer = CInt(BigUInt32(data, root + 8))
        ' The names follow directly after the 12-byte nodes.
        Dim strings As Integer = root + count * 12
        Dim items As New List(Of SZSData)
        ' A stack of open directories, each held as (index past its last node, path). The root
        ' spans all count nodes with an empty path, so top-level names get no prefix.
        Dim dirs As New Stack(Of KeyValuePair(Of Integer, String))
        dirs.Push(New KeyValuePair(Of Integer, String)(count, ""))
        For i As Integer = 1 To count - 1
            ' Closes every directory whose range ends at i. A directory at index 3 with end 6
            ' holds nodes 4 and 5 and is popped at 6.
            While i >= dirs.Peek().Key : dirs.Pop() : End While
            Dim node As Integer = root + i * 12
            ' The low 24 bits give the offset of the name in the string table. The top byte,
            ' checked below, is 1 for directories.
            Dim nameAt As Integer = strings + CInt(BigUInt32(data, node) And &HFFFFFF)
            ' The name runs to the next zero byte.
            Dim name As String = Text.Encoding.ASCII.GetString(data, nameAt, Array.IndexOf(data, CByte(0), nameAt) - nameAt)
            If dirs.Peek().Value <> "" Then name = dirs.Peek().Value & "/" & name
            If data(node) = 1 Then
                ' A directory pushes its end index and full path, so its children are named under
                ' it.
                dirs.Push(New KeyValuePair(Of Integer, String)(CInt(BigUInt32(data, node + 8)), name))
                Continue For
            End If
            ' For files, the offset is at +4 and the length at +8; a zero length gives an empty
            ' array.
            Dim b(CInt(BigUInt32(data, node + 8)) - 1) As Byte
            Array.Copy(data, CInt(BigUInt32(data, node + 4)), b, 0, b.Length)
            Dim item As SZSData
            ' The extension, in any case, picks the item type. A TPL is built from the bytes
            ' instead of having fullData set, and .kcl items get a zeroed 12-byte header.
            Select Case IO.Path.GetExtension(name).ToLower()
                Case ".brres" : item = New BRES()
                Case ".tpl" : item = New TPL(b)
                Case ".kcl" : item = New SZSData() With {.header = New Byte(11) {}}
                Case Else : item = New SZSData()
            End Select
            If Not TypeOf item Is TPL Then item.fullData = b
            item.name = name
            items.Add(item)
        Next
        Return items
    End Function

    ''' <summary>Writes the items back into a U8 archive, Yaz0-encoded when yaz0 is set.</summary>
    Public Function SaveFile(ByVal items As List(Of SZSData), ByVal yaz0 As Boolean) As Byte()
        ' Node 0 is the unnamed root, and AddDir appends all the other nodes under it, depth
        ' first.
        Dim nodes As New List(Of U8Node) From {New U8Node With {.isDir = True, .name = ""}}
        AddDir(items, "", 0, nodes)
        ' The root's size is the total node count, which LoadFile reads back as count.
        nodes(0).size = nodes.Count
        Dim names As New IO.MemoryStream
        Dim strings As New List(Of Integer)
        ' Records each node's offset into the zero-terminated string table; the root's empty name
        ' takes offset 0.
        For Each node As U8Node In nodes
            strings.Add(CInt(names.Length))
            Dim s As Byte() = Text.Encoding.ASCII.GetBytes(node.name & ChrW(0))
            names.Write(s, 0, s.Length)
        Next
        Dim headerSize As Integer = nodes.Count * 12 + CInt(names.Length)
        ' File data starts after the 32-byte header, the nodes and the names, rounded up to a
        ' multiple of 32; a headerSize of 100 gives 132, rounded up to 160.
        Dim pos As Integer = (&H20 + headerSize + &H1F) And Not &H1F
        Dim out As New IO.MemoryStream
        out.Write(New Byte() {&H55, &HAA, &H38, &H2D}, 0, 4)
        ' The header fields are the node table offset &H20, the size of nodes plus names, the data
        ' start, and 16 zero bytes.
        For Each v As Integer In {&H20, headerSize, pos, 0, 0, 0, 0}
            out.Write(BigGetByte(CUInt(v)), 0, 4)
        Next
        For i As Integer = 0 To nodes.Count - 1
            Dim node As U8Node = nodes(i)
            If Not node.isDir Then
                ' Files take consecutive offsets, each aligned to 32, so a 50-byte file at 160
                ' moves pos to 224. Directories keep the parent index and end index that AddDir
                ' gave them.
                node.offset = pos
                node.size = node.bytes.Length
                pos = (pos + node.size + &H1F) And Not &H1F
            End If
            ' The top byte marks the type, 1 for a directory, above the name offset.
            out.Write(BigGetByte(CUInt(If(node.isDir, 1 << 24, 0) Or strings(i))), 0, 4)
            out.Write(BigGetByte(CUInt(node.offset)), 0, 4)
            out.Write(BigGetByte(CUInt(node.size)), 0, 4)
        Next
        names.WriteTo(out)
        For Each node As U8Node In nodes
            If Not node.isDir Then
                ' Offsets rise in node order, so SetLength extends the stream with zero bytes up
                ' to each aligned start before that file's data is written.
                out.SetLength(node.offset)
                out.Position = node.offset
                out.Write(node.bytes, 0, node.size)
            End If
        Next
        If yaz0 Then Return Encode(out.ToArray())
        Return out.ToArray()
    End Function

    ''' <summary>
    ''' A U8 node: a file (offset, size, bytes) or a directory (offset its parent, size the index
    ''' past its last node).
    ''' </summary>
    Private Class U8Node
        Public isDir As Boolean
        Public name As String
        Public offset, size As Integer
        Public bytes As Byte()
    End Class

    ''' <summary>Adds the nodes under dir.</summary>
    Private Sub AddDir(ByVal items As List(Of SZSData), ByVal dir As String, ByVal parent As Integer, ByVal nodes As List(Of U8Node))
        ' The children of dir are the items whose names begin with dir plus a slash, or every item
        ' at the root. The first path segment after that prefix becomes the child's name.
        Dim prefix As String = If(dir = "", "", dir & "/")
        Dim done As New List(Of String)
        For Each item As SZSData In items
            If Not item.name.StartsWith(prefix) Then Continue For
            Dim name As String = item.name.Substring(prefix.Length).Split("/"c)(0)
            ' done keeps each child to one node, so several items in one subdirectory add it only
            ' once, and a repeated item name is written only once.
            If done.Contains(name) Then Continue For
            done.Add(name)
            ' A name with no further segment is a file. Otherwise a directory node is added, and
            ' the recursion places its contents straight after it.
            If prefix & name = item.name Then
                nodes.Add(New U8Node With {.name = name, .bytes = item.fullData})
            Else
                Dim node As New U8Node With {.isDir = True, .name = name, .offset = parent}
                nodes.Add(node)
                AddDir(items, prefix & name, nodes.Count - 1, nodes)
                ' Set after the recursion to one past the directory's last descendant. For items
                ' a/b.kcl, a/c.tpl and d.bin the nodes are root, a, b.kcl, c.tpl and d.bin, so a's
                ' size is 4 and root's, set in SaveFile, is 5.
                node.size = nodes.Count
            End If
        Next
    End Sub
End Module
