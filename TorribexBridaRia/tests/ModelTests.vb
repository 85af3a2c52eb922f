Imports System.ComponentModel
Imports System.Globalization
Imports Microsoft.DirectX
Imports Microsoft.DirectX.Direct3D
Imports Torribex.BridaRia.ModelGenerator

Public Class ModelTests

    ''' <summary>
    ''' Row 0: black, white, red; row 1: grey 51, green, black.
    ''' </summary>
    Private Shared Function Image3x2() As Bitmap
        Dim b As New Bitmap(3, 2)
        b.SetPixel(0, 0, Color.Black)
        b.SetPixel(1, 0, Color.White)
        b.SetPixel(2, 0, Color.FromArgb(255, 0, 0))
        b.SetPixel(0, 1, Color.FromArgb(51, 51, 51))
        b.SetPixel(1, 1, Color.FromArgb(0, 255, 0))
        b.SetPixel(2, 1, Color.Black)
        Return b
    End Function

    Private Shared Function Text(points As IEnumerable(Of Vector3)) As String
        ' Invariant culture and the 0.## format make a height such as one third print as 0.33 on
        ' any locale.
        Return String.Join(" ", points.Select(Function(p) String.Format(CultureInfo.InvariantCulture, "{0},{1:0.##},{2}", p.X, p.Y, p.Z)))
    End Function

    <Fact>
    Public Sub LayerMakesHeightFieldAndReportsEachRow()
        Dim percents As New List(Of Integer)
        Dim layer As New GeneratedModelLayer(Image3x2(), Sub(s, e) percents.Add(e.ProgressPercentage), Cull.CounterClockwise)
        ' Each point is column, height, row, where the height is the mean of the pixel's channels
        ' over 255: red gives 255 / 3 / 255 = 0.33 and grey 51 gives 0.2.
        Assert.Equal("0,0,0 1,1,0 2,0.33,0 0,0.2,1 1,0.33,1 2,0,1", Text(layer.ExportPoints))
        ' Progress is reported once per row, so two rows give 50 and 100.
        Assert.Equal({50, 100}, percents)
        Assert.Equal("3x2, 6 points", layer.ToString)
    End Sub

    <Theory>
    <InlineData(Cull.CounterClockwise, "0,3,1,4,2,5")>
    <InlineData(Cull.Clockwise, "3,0,4,1,5,2")>
    <InlineData(Cull.None, "0,3,1,4,2,5|3,0,4,1,5,2")>
    Public Sub LayerStripsFollowCull(cull As Cull, strips As String)
        Dim layer As New GeneratedModelLayer(Image3x2(), Sub(s, e) Return, cull)
        ' Indices count row by row, with row 1 starting at 3. CounterClockwise pairs row 0 before
        ' row 1 at each column, Clockwise puts row 1 first, and None keeps both strips.
        Assert.Equal(strips, String.Join("|", layer.ExportIndicies.Select(Function(l) String.Join(",", l))))
    End Sub

    <Fact>
    Public Sub LayerStopsWhenCancelComesBack()
        Dim calls As Integer = 0
        Dim layer As New GeneratedModelLayer(Image3x2(), Sub(s, e)
                                                             calls += 1
                                                             ' The layer passes its cancel arguments as the
                                                             ' sender. Cancelling in the first report stops it
                                                             ' after one row of three points and before any
                                                             ' strip.
                                                             DirectCast(s, CancelEventArgs).Cancel = True
                                                         End Sub, Cull.None)
        Assert.Equal(1, calls)
        Assert.Equal(3, layer.ExportPoints.Count)
        Assert.Empty(layer.ExportIndicies)
    End Sub

    ''' <summary>
    ''' Adds the 3x2 image through the Add button, then removes it. With the default Cull.None it costs
    ''' 2 strips * (3 + 6 * 2) = 30 index bytes and 6 * 12 = 72 vertex bytes.
    ''' </summary>
    <Theory>
    <InlineData(72, True)>
    <InlineData(71, False)>
    Public Sub AddingLayerLowersSpace(vertexSpace As Integer, ok As Boolean)
        Dim file As String = IO.Path.GetTempFileName
        Image3x2().Save(file, Imaging.ImageFormat.Png)
        ' The index space exactly fits the 30 bytes the strips cost, so only the vertex space
        ' decides whether OK is enabled.
        Using form As New FormModelGenerator With {.IndexSpace = 30, .VertexSpace = vertexSpace, .IndexSize = 2}
            form.Show()
            Dialogs.Answering(file, AddressOf form.AddButton.PerformClick)
            Assert.Equal(0, form.IndexSpace)
            Assert.Equal(vertexSpace - 72, form.VertexSpace)
            Assert.Equal("3x2, 6 points", form.LayersListBox.Items(0))
            Assert.Equal(Localization.GetString("SFVertex") & " " & FormModelGenerator.FormatSize(vertexSpace - 72), form.VerticiesLabel.Text)
            ' 72 leaves the vertex space at 0 and OK on; 71 leaves -1 and OK off.
            Assert.Equal(ok, form.OK_Button.Enabled)
            Assert.False(form.AddButton.Enabled)
            ' Removing the layer gives its space back.
            form.LayersListBox.SelectedIndex = 0
            form.RemoveButton.PerformClick()
            Assert.Equal({30, vertexSpace}, {form.IndexSpace, form.VertexSpace})
        End Using
        IO.File.Delete(file)
    End Sub

    <Fact>
    Public Sub AddingAFileThatIsNoImageShowsAnError()
        Dim file As String = IO.Path.GetTempFileName
        IO.File.WriteAllText(file, "no image")
        Using form As New FormModelGenerator
            form.Show()
            Assert.Equal(1, Dialogs.Answering(file, AddressOf form.AddButton.PerformClick))
            Assert.Empty(form.LayersListBox.Items)
            Assert.True(form.AddButton.Enabled)
        End Using
        IO.File.Delete(file)
    End Sub

    <Theory>
    <InlineData(1024, "1024b")>
    <InlineData(-2048, "-2kb")>
    <InlineData(5242880, "5mb")>
    <InlineData(Integer.MaxValue, "2gb")>
    Public Sub FormatSizeUnits(size As Integer, text As String)
        ' 1024 stays in bytes, so a unit changes only above 1024. The sign is kept, and
        ' Integer.MaxValue rounds to 2gb.
        Assert.Equal(text, FormModelGenerator.FormatSize(size))
    End Sub

    <Fact>
    Public Sub Vec3GroupClampsToFirstBound()
        Dim g As New Vec3Group
        g.Add(New Vector3(-2, 5, 12))
        g.SetBound(New Vector3(0, 0, 0), New Vector3(10, 10, 10))
        ' The second bound is ignored; only the first SetBound holds.
        g.SetBound(New Vector3(5, 5, 5), New Vector3(6, 6, 6))
        ' The point added before any bound stays as it was. Later points are clamped per axis, so
        ' (-2,5,12) becomes (0,5,10) and (20,-1,3) becomes (10,0,3).
        g.Add(New Vector3(-2, 5, 12))
        g.Add(New Vector3(20, -1, 3))
        Assert.Equal("-2,5,12 0,5,10 10,0,3", Text(g))
    End Sub

    <Fact>
    Public Sub Vec2GroupClampsToFirstBound()
        Dim g As New Vec2Group
        g.SetBound(New Vector2 With {.X = 0, .Y = 0}, New Vector2 With {.X = 10, .Y = 10})
        g.SetBound(New Vector2 With {.X = 5, .Y = 5}, New Vector2 With {.X = 6, .Y = 6})
        ' With the first bound of 0 to 10 kept, (-2,12) clamps to (0,10) and (20,3) to (10,3).
        g.Add(New Vector2 With {.X = -2, .Y = 12})
        g.Add(New Vector2 With {.X = 20, .Y = 3})
        Assert.Equal("0,10 10,3", String.Join(" ", g.Select(Function(p) p.X & "," & p.Y)))
    End Sub

    <Fact>
    Public Sub VertexGetUVOutsideCountIsZero()
        Dim v As New Vertex
        v.Set(1, 2, 3, {7US, 8US, 9US}, 2)
        ' Only the first two of the three UVs count, so index 2 and negative indices give 0.
        Assert.Equal({7US, 8US, 0US, 0US}, {v.GetUV(0), v.GetUV(1), v.GetUV(2), v.GetUV(-1)})
    End Sub

    ''' <summary>
    ''' An empty subclass is enough to reach Animation's header reading.
    ''' </summary>
    Private Class TestAnimation
        Inherits Animation
    End Class

    <Fact>
    Public Sub AnimationReadsHeaderAndLength()
        Dim a As New TestAnimation With {.data = {AscW("C"c), AscW("H"c), AscW("R"c), AscW("0"c), 0, 0, 1, &H20}}
        Assert.Equal("CHR0", a.DataHeader)
        ' The length is big-endian after the four-letter tag: 00 00 01 20 is 0x120, which is 288.
        Assert.Equal(288UI, a.DataLength)
    End Sub

End Class
