Imports System.ComponentModel
Imports Microsoft.DirectX
Imports Microsoft.DirectX.Direct3D

Namespace ModelGenerator
    ''' <summary>
    ''' A height field made from an image: pixel (x, y) becomes the point (x, brightness, y), brightness
    ''' being the mean of red, green and blue over 255, so 0 to 1.
    ''' </summary>
    Public Class GeneratedModelLayer
        Private points As New Vec3Group
        Private strips As New List(Of List(Of Integer))
        Private size As Size

        ''' <summary>
        ''' Builds one triangle strip for each pair of neighbouring rows. Seen from above, Cull.CounterClockwise
        ''' starts each strip on the upper row (clockwise triangles), Cull.Clockwise on the lower row, and
        ''' Cull.None adds each strip again with the other winding. After each row, progress is called with a
        ''' CancelEventArgs as sender; the build stops when its Cancel comes back set.
        ''' </summary>
        Public Sub New(image As Bitmap, progress As ProgressChangedEventHandler, cull As Cull)
            size = image.Size
            For y As Integer = 0 To size.Height - 1
                For x As Integer = 0 To size.Width - 1
                    Dim c As Color = image.GetPixel(x, y)
                    points.Add(New Vector3(x, (CInt(c.R) + c.G + c.B) / 765.0F, y))
                Next
                If y > 0 Then
                    If cull <> Cull.Clockwise Then strips.Add(MakeStrip(y - 1, y))
                    If cull <> Cull.CounterClockwise Then strips.Add(MakeStrip(y, y - 1))
                End If
                Dim e As New CancelEventArgs
                progress(e, New ProgressChangedEventArgs((y + 1) * 100 \ size.Height, Nothing))
                If e.Cancel Then Exit Sub
            Next
        End Sub

        Private Function MakeStrip(firstRow As Integer, secondRow As Integer) As List(Of Integer)
            Dim strip As New List(Of Integer)
            For x As Integer = 0 To size.Width - 1
                strip.Add(firstRow * size.Width + x)
                strip.Add(secondRow * size.Width + x)
            Next
            Return strip
        End Function

        Public Function ExportPoints() As Vec3Group
            Return points
        End Function

        ''' <summary>
        ''' Indices into ExportPoints, one list per triangle strip.
        ''' </summary>
        Public Function ExportIndicies() As List(Of List(Of Integer))
            Return strips
        End Function

        Public Overrides Function ToString() As String
            Return String.Format("{0}x{1}, {2} points", size.Width, size.Height, points.Count)
        End Function
    End Class
End Namespace
