' Provides small geometry containers built on DirectX vector types. Vec3Group and Vec2Group are
' point lists that clamp each added point into a bounding box, once one is fixed by SetBound.
' RGBAGroup is a plain color list. Vertex records UInt16 indices with up to eight UV slots, and
' Animation reads a header and a length from raw bytes. Bounds must be set before points are
' added, since earlier points are kept as given.
Imports Microsoft.DirectX

Public Class Vec3Group
    Inherits List(Of Vector3)

    Public Texture As String

    ''' <summary>
    ''' [set] makes SetBound take effect only once; later calls are ignored, so the first box stays
    ''' fixed.
    ''' </summary>
    Protected [set] As Boolean = False
    Protected min, max As Vector3

    Public Sub SetBound(min As Vector3, max As Vector3)
        If [set] = False Then
            Me.min = min
            Me.max = max
            Me.[set] = True
        End If
    End Sub

    ''' <summary>
    ''' Returns a zero vector until SetBound has run.
    ''' </summary>
    Public Function boundingMin() As Vector3
        Return min
    End Function

    Public Function boundingMax() As Vector3
        Return max
    End Function

    ''' <summary>
    ''' Clamps each axis separately into min to max once bounds are set; with box (0,0,0) to
    ''' (1,1,1), adding (2,-1,0.5) stores (1,0,0.5). Being Shadows, it is bypassed when called
    ''' through a List(Of Vector3) reference or by AddRange or Insert.
    ''' </summary>
    Public Shadows Sub Add(item As Vector3)
        If [set] Then
            If item.X < min.X Then
                item.X = min.X
            ElseIf item.X > max.X Then
                item.X = max.X
            End If
            If item.Y < min.Y Then
                item.Y = min.Y
            ElseIf item.Y > max.Y Then
                item.Y = max.Y
            End If
            If item.Z < min.Z Then
                item.Z = min.Z
            ElseIf item.Z > max.Z Then
                item.Z = max.Z
            End If
        End If

        MyBase.Add(item)
    End Sub

End Class

Public Class Vec2Group
    Inherits List(Of Vector2)
    Protected [set] As Boolean = False
    Protected min, max As Vector2

    Public Sub SetBound(min As Vector2, max As Vector2)
        If [set] = False Then
            Me.min = min
            Me.max = max
            Me.[set] = True
        End If
    End Sub

    Public Function boundingMin() As Vector2
        Return min
    End Function

    Public Function boundingMax() As Vector2
        Return max
    End Function

    ''' <summary>
    ''' Same per-axis clamping as Vec3Group.Add, on X and Y only.
    ''' </summary>
    Public Shadows Sub Add(item As Vector2)
        If [set] Then
            If item.X < min.X Then
                item.X = min.X
            ElseIf item.X > max.X Then
                item.X = max.X
            End If
            If item.Y < min.Y Then
                item.Y = min.Y
            ElseIf item.Y > max.Y Then
                item.Y = max.Y
            End If
        End If

        MyBase.Add(item)
    End Sub

End Class

Public Class RGBAGroup
    Inherits List(Of System.Drawing.Color)

End Class

Public Class Vertex
    Private vertex, normal, color As UInt16
    Private uv(7) As UInt16
    Private uvCount As Integer

    Sub New()
        vertex = 0
        normal = 0
        color = 0
        uvCount = 0
    End Sub

    ''' <summary>
    ''' Copies the first numUV entries of uv; a numUV above 8 runs past the fixed array and throws.
    ''' </summary>
    Public Sub [Set](vertex As UInt16, normal As UInt16, color As UInt16, uv() As UInt16, numUV As Integer)
        Me.vertex = vertex
        Me.normal = normal
        Me.color = color
        For i As Integer = 0 To numUV - 1
            Me.uv(i) = uv(i)
        Next
        uvCount = numUV
    End Sub

    Public Function GetVertex() As UInt16
        Return vertex
    End Function

    Public Function GetNormal() As UInt16
        Return normal
    End Function

    Public Function GetColor() As UInt16
        Return color
    End Function

    ''' <summary>
    ''' Ids outside 0 to uvCount-1 return 0 instead of throwing, so a result of 0 cannot tell a
    ''' missing UV from index 0.
    ''' </summary>
    Public Function GetUV(id As Integer) As UInt16
        If id >= 0 And id < uvCount Then
            Return uv(id)
        End If
        Return 0
    End Function

    Public Function getUVCount() As Integer
        Return uvCount
    End Function

    Public vg, cg, ng As Integer

    Public tg(7) As UInt16
End Class

Public MustInherit Class Animation
    Public isRunning As Boolean

    Public name As String
    Public data As Byte()
    ''' <summary>
    ''' Decodes the first four bytes of data as UTF-8 text, so data must hold at least four bytes.
    ''' </summary>
    Public ReadOnly Property DataHeader() As String
        Get
            Return System.Text.Encoding.UTF8.GetChars(data, 0, 4)
        End Get
    End Property

    ''' <summary>
    ''' Reads bytes 4 to 7 of data through BitEndian.BigUInt32, so data needs at least eight bytes.
    ''' </summary>
    Public ReadOnly Property DataLength() As UInt32
        Get
            Return BitEndian.BigUInt32(data, 4)
        End Get
    End Property

End Class
