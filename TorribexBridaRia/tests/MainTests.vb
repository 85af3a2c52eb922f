''' <summary>
''' Tests FormMain's open, close, edit and save cycle on a temporary archive built in code. MakeKcl
''' lays out a collision file with two triangle flags, and MakeArchive packs it beside a small text
''' file into a new temporary file on each call. The terrain test carries one flag change through
''' FormTerrainAnalysis, FormMain.WriteTerrain and ReplaceItem, then saves. It opens the file in a
''' second FormMain so that the check reads what reached the disk.
''' </summary>
Public Class MainTests

    ''' <summary>A collision file with two triangles whose flags are 0x0001 and 0x0023.</summary>
    Friend Shared Function MakeKcl() As SZSData
        Dim b(&H5F) As Byte
        b(11) = &H28
        b(15) = &H58
        ' Each triangle's flag is a big-endian 16-bit value ending at offset 15 of its 0x10-byte
        ' record, so setting only the low bytes gives 0x0001 and 0x0023.
        b(&H38 + 15) = &H1
        b(&H48 + 15) = &H23
        Dim kcl As New SZSData With {.name = "./course.kcl", .header = New Byte(11) {}}
        kcl.fullData = b
        Return kcl
    End Function

    Private Shared Function MakeArchive() As String
        Dim items As New List(Of SZSData) From {MakeKcl(), New SZSData With {.name = "./readme.txt", .data = New Byte() {1, 2, 3}}}
        Dim file As String = IO.Path.GetTempFileName()
        IO.File.WriteAllBytes(file, SZS.SaveFile(items, True))
        Return file
    End Function

    <Fact>
    Public Sub OpenListsItemsAndCloseClearsThem()
        Dim form As New FormMain
        form.OpenFile(MakeArchive())
        Assert.Equal({"./course.kcl", "./readme.txt"}, form.TreeView1.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray())
        ' The node's Tag is the same SZSData object as the form's list entry, not a copy.
        Assert.Same(form.data(0), form.TreeView1.Nodes(0).Tag)
        Assert.True(form.ImportNetsafePatchToolStripMenuItem.Enabled)
        form.Show()
        ' A node tagged with an Mdl0 is added by hand, and the model generator item is checked
        ' while that node is selected.
        form.TreeView1.Nodes.Add("mdl").Tag = New Mdl0
        form.TreeView1.SelectedNode = form.TreeView1.Nodes(2)
        Assert.True(form.ModelGeneratorToolStripMenuItem.Enabled)
        Assert.True(form.CloseCurrent())
        Assert.Empty(form.TreeView1.Nodes)
        Assert.Empty(form.data)
        Assert.False(form.ImportNetsafePatchToolStripMenuItem.Enabled)
        Assert.False(form.ModelGeneratorToolStripMenuItem.Enabled)
    End Sub

    <Fact>
    Public Sub EditedTerrainSurvivesSaveAndOpen()
        SZSXml.LoadAll()
        Dim file As String = MakeArchive()
        Dim form As New FormMain
        form.OpenFile(file)
        Dim node As TreeNode = form.TreeView1.Nodes(0)
        ' The dialog works on a clone, so the form's item changes only through ReplaceItem below.
        Dim kcl As SZSData = CType(CType(node.Tag, SZSData).Clone, SZSData)
        Dim dlg As New FormTerrainAnalysis(kcl)
        Assert.Equal(New UShort() {&H1, &H23}, dlg.Values)
        dlg.Show()
        Dim grid As DataGridView = dlg.TerrainDataGridView
        grid.CurrentCell = grid.Rows(1).Cells(0)
        grid.BeginEdit(False)
        ' Row 1 holds flag 0x23; picking Boost Ramp turns it into 0x27 and sets its second cell to
        ' "1 flip".
        CType(grid.EditingControl, ComboBox).SelectedItem = "Boost Ramp"
        grid.EndEdit()
        Application.DoEvents()
        Assert.Equal(New UShort() {&H1, &H27}, dlg.Values)
        Assert.Equal("1 flip", grid.Rows(1).Cells(1).Value)
        FormMain.WriteTerrain(kcl, dlg.Values)
        form.ReplaceItem(node, kcl)
        Assert.True(form.fileHasChanged)
        Assert.True(form.SaveCurrent())
        Assert.Equal("Yaz0", System.Text.Encoding.ASCII.GetString(IO.File.ReadAllBytes(file), 0, 4))
        Dim again As New FormMain
        again.OpenFile(file)
        Assert.Equal(2, again.data.Count)
        Assert.Equal(New Byte() {1, 2, 3}, again.data(1).data)
        Assert.Equal(&H27US, BitEndian.BigUInt16(again.data(0).fullData, &H48 + 14))
    End Sub

End Class
