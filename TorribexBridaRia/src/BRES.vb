''' <summary>Class that encapsulates brres files in BridaRia.</summary>
''' <remarks>BRES files normally contain model and textures.</remarks>
<Serializable()> _
Public Class BRES
    Inherits SZSData

    ''' <summary>
    ''' Entries held inside this archive; each new instance starts empty.
    ''' </summary>
    Public Children As New List(Of SZSData)

    ''' <summary>Where each child's bytes start, in the order of Children.</summary>
    Private Offsets As New List(Of Integer)

    ''' <summary>
    ''' The archive's bytes with each child's bytes written back at its offset; setting it reads
    ''' the children from the root's groups. A child must keep its size.
    ''' </summary>
    Public Overrides Property fullData() As Byte()
        Get
            Dim b As Byte() = MyBase.fullData
            For i As Integer = 0 To Children.Count - 1
                Children(i).fullData.CopyTo(b, Offsets(i))
            Next
            Return b
        End Get
        Set(ByVal value As Byte())
            MyBase.fullData = value
            Children.Clear()
            Offsets.Clear()
            Dim root As Integer = BigUInt16(value, 12) + 8
            For i As Integer = 1 To BigSInt32(value, root + 4)
                Dim group As Integer = root + BigSInt32(value, root + 20 + i * 16)
                For j As Integer = 1 To BigSInt32(value, group + 4)
                    Dim entry As Integer = group + 8 + j * 16
                    Dim nameAt As Integer = group + BigSInt32(value, entry + 8)
                    Dim offset As Integer = group + BigSInt32(value, entry + 12)
                    Dim b(BigSInt32(value, offset + 4) - 1) As Byte
                    Array.Copy(value, offset, b, 0, b.Length)
                    Dim child As SZSData
                    Select Case Text.Encoding.ASCII.GetString(b, 0, 4)
                        Case "TEX0" : child = New Tex0(b)
                        Case "MDL0" : child = New Mdl0() With {.data = b}
                        Case Else : child = New SZSData() With {.data = b}
                    End Select
                    child.name = Text.Encoding.ASCII.GetString(value, nameAt, BigSInt32(value, nameAt - 4))
                    Children.Add(child)
                    Offsets.Add(offset)
                Next
            Next
        End Set
    End Property
End Class
