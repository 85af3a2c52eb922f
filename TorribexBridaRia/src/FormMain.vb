''' <summary>
''' The main window: the open archive's items in a tree, the file commands and the tools.
''' </summary>
Public Class FormMain
    ''' <summary>
    ''' Shared, so every form reaches the same service proxy; its address comes from the application
    ''' settings.
    ''' </summary>
    Public Shared svc As New PatchUploader.SFPService With {.Url = My.Settings.SZS_Modifier_PatchUploader_SFP_x0020_Service}
    ''' <summary>
    ''' The open archive's top-level items. LoadTree, ReplaceItem and SaveCurrent all work on this
    ''' list, and CloseCurrent replaces it with an empty one.
    ''' </summary>
    Public data As New List(Of SZSData)
    ''' <summary>
    ''' The bytes as they were read. SaveCurrent checks them for Yaz0 to choose the encoding, and
    ''' for an archive read from memory their length is the space it may use.
    ''' </summary>
    Public curFileData As Byte()
    Public curFileInfo As IO.FileInfo
    ''' <summary>
    ''' True when the archive came from the console's memory; saves then go to ramLocation instead
    ''' of a file.
    ''' </summary>
    Public isRam As Boolean
    ''' <summary>
    ''' Set by edits and patch imports, and cleared by a save that completes. CloseCurrent asks
    ''' about saving only while it is set.
    ''' </summary>
    Public fileHasChanged As Boolean
    ''' <summary>
    ''' The address of the 0x10-byte header in console memory; the data itself is written at
    ''' ramLocation + 0x10.
    ''' </summary>
    Public ramLocation As UInt32

    ''' <summary>
    ''' One node per item, a BRES's children below it; each node is tagged with its item.
    ''' </summary>
    Public Sub LoadTree()
        ' The tree is rebuilt from data each time, so it matches the list after every edit. It
        ' shows only one level of BRES children.
        TreeView1.Nodes.Clear()
        For Each item As SZSData In data
            Dim node As TreeNode = TreeView1.Nodes.Add(item.name)
            node.Tag = item
            If TypeOf item Is BRES Then
                For Each child As SZSData In CType(item, BRES).Children
                    node.Nodes.Add(child.name).Tag = child
                Next
            End If
        Next
    End Sub

    Public Sub OpenFile(ByVal fileName As String)
        ' Closing first gives the user the chance to save or cancel; on cancel nothing is read.
        If Not CloseCurrent() Then Exit Sub
        Dim fileData As Byte() = IO.File.ReadAllBytes(fileName)
        Dim fileInfo As New IO.FileInfo(fileName)
        ' If reading or parsing throws, the earlier archive is already closed and the fields keep
        ' their cleared values.
        data = SZS.LoadFile(fileData, fileInfo, Me)
        curFileData = fileData
        curFileInfo = fileInfo
        isRam = False
        fileHasChanged = False
        ImportNetsafePatchToolStripMenuItem.Enabled = True
        LoadTree()
        Text = My.Application.Info.Title & " - " & fileInfo.Name
    End Sub

    ''' <summary>
    ''' Writes the items back to the file, Yaz0-encoded when it was read so, or to the console's
    ''' memory behind the 0x10-byte header when the archive came from there.
    ''' </summary>
    Public Function SaveCurrent() As Boolean
        If isRam Then
            ' The archive is written back to memory without Yaz0 encoding.
            Dim bytes As Byte() = SZS.SaveFile(data, False)
            ' The new bytes must fit in the length that was read. Example: 0x12340 bytes read and
            ' 0x12400 produced is refused, so nothing past the original span is written.
            If bytes.Length > curFileData.Length Then
                MsgBox("The archive does not fit the space it was read from in the console's memory.", MsgBoxStyle.Exclamation)
                Return False
            End If
            ' The game is paused for the write and resumed afterwards with Unfreeze.
            USBGeckoWrapper.usbgecko.Pause()
            USBGeckoWrapper.usbgecko.WriteMemory(ramLocation + &H10UI, bytes)
            USBGeckoWrapper.usbgecko.Unfreeze()
        ElseIf curFileInfo Is Nothing Then
            ' With no file behind the data, SaveAs asks for a path; it returns False if the user
            ' cancels.
            Return SaveAs()
        Else
            ' Yaz0 encoding is kept only when the bytes that were read were Yaz0.
            IO.File.WriteAllBytes(curFileInfo.FullName, SZS.SaveFile(data, SZS.IsYaz0(curFileData)))
        End If
        ' Reached only after a write, so a refused or cancelled save leaves the changed flag set.
        fileHasChanged = False
        Return True
    End Function

    Private Function SaveAs() As Boolean
        Dim sfd As New SaveFileDialog With {.Filter = "SZS Files|*.szs|All Files|*.*"}
        If sfd.ShowDialog(Me) <> DialogResult.OK Then Return False
        curFileInfo = New IO.FileInfo(sfd.FileName)
        ' Clearing isRam sends this save, and every later one, to the chosen file instead of
        ' memory.
        isRam = False
        Return SaveCurrent()
    End Function

    ''' <summary>
    ''' Asks whether to keep unsaved changes; False when the user cancels, else the file is closed.
    ''' </summary>
    Public Function CloseCurrent() As Boolean
        ' Yes saves first and stops the close if that save fails or is cancelled. No falls through
        ' and drops the changes.
        If fileHasChanged Then
            Select Case MsgBox(Localization.GetString("FileChanged"), MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question, Text)
                Case MsgBoxResult.Yes
                    If Not SaveCurrent() Then Return False
                Case MsgBoxResult.Cancel
                    Return False
            End Select
        End If
        ' Every per-file field is reset here, so callers that get True start from a cleared state.
        data = New List(Of SZSData)
        TreeView1.Nodes.Clear()
        curFileData = Nothing
        curFileInfo = Nothing
        isRam = False
        fileHasChanged = False
        ImportNetsafePatchToolStripMenuItem.Enabled = False
        ' The model tool stays off until a Mdl0 node is selected again.
        ModelGeneratorToolStripMenuItem.Enabled = False
        Text = My.Application.Info.Title
        Return True
    End Function

    ''' <summary>
    ''' Asks for the user name and password when none are stored; False when either is left empty.
    ''' </summary>
    Public Function LogOn() As Boolean
        ' If either setting is empty, both are asked for again, with the stored user name filled
        ' in.
        If My.Settings.Username = "" Or My.Settings.Password = "" Then
            My.Settings.Username = InputBox("User name:", My.Application.Info.Title, My.Settings.Username)
            My.Settings.Password = InputBox("Password:", My.Application.Info.Title)
        End If
        ' Whatever was entered stays in My.Settings, even when the result is False.
        Return My.Settings.Username <> "" And My.Settings.Password <> ""
    End Function

    Public Sub ImportPatch(ByVal fileName As String)
        ' The patch is applied to the loaded items; the tree is then rebuilt from data.
        SZSPatch.Apply(SZSPatch.Load(fileName), data)
        fileHasChanged = True
        LoadTree()
    End Sub

    ''' <summary>
    ''' Writes the terrain values back into the triangles' flags: triangle k, from 1, at the
    ''' header's triangle offset + 16 * k + 14 of the full data.
    ''' </summary>
    Public Shared Sub WriteTerrain(ByVal kcl As SZSData, ByVal values As List(Of UInt16))
        Dim b As Byte() = kcl.fullData
        ' The triangle section's offset is the big-endian Int32 at byte 8 of the header.
        Dim pTrigs As Integer = BitEndian.BigSInt32(kcl.header, 8)
        For k As Integer = 1 To values.Count
            ' Example: with the offset at 0x100, the first value goes to 0x100 + 16 + 14 = 0x11E
            ' and the second to 0x12E. This matches FormTerrainAnalysis, which also starts reading
            ' one record past the offset.
            BitEndian.BigGetByte(values(k - 1)).CopyTo(b, pTrigs + 16 * k + 14)
        Next
        kcl.fullData = b
    End Sub

    ''' <summary>
    ''' Puts an edited item in the place of the node's item and marks the file changed.
    ''' </summary>
    Public Sub ReplaceItem(ByVal node As TreeNode, ByVal item As SZSData)
        ' Top-level nodes belong to data; child nodes belong to their parent BRES's Children list.
        Dim list As List(Of SZSData) = If(node.Parent Is Nothing, data, CType(node.Parent.Tag, BRES).Children)
        ' The old item is found with IndexOf and swapped out. The node's tag then follows, so
        ' later edits find the new item.
        list(list.IndexOf(CType(node.Tag, SZSData))) = item
        node.Tag = item
        fileHasChanged = True
    End Sub

    Private Sub TreeView1_NodeMouseDoubleClick(ByVal sender As Object, ByVal e As TreeNodeMouseClickEventArgs) Handles TreeView1.NodeMouseDoubleClick
        Try
            Dim item As SZSData = CType(e.Node.Tag, SZSData)
            If TypeOf item Is Tex0 Or TypeOf item Is TPL Then
                Dim dlg As TexEdit
                ' Each editor gets a clone, so cancelling the dialog leaves the loaded item
                ' untouched.
                If TypeOf item Is Tex0 Then dlg = New TexEdit(CType(item.Clone, Tex0)) Else dlg = New TexEdit(CType(item.Clone, TPL))
                ' If() takes the Tex0 result when it is set and falls back to the TPL one.
                If dlg.ShowDialog(Me) = DialogResult.OK Then ReplaceItem(e.Node, If(dlg.tex, CType(dlg.tpl, SZSData)))
            ElseIf item.name.ToLower.EndsWith(".kcl") Then
                Dim kcl As SZSData = CType(item.Clone, SZSData)
                Dim dlg As New FormTerrainAnalysis(kcl)
                If dlg.ShowDialog(Me) = DialogResult.OK Then
                    ' The dialog's values are written into the clone, and the clone then replaces
                    ' the original.
                    WriteTerrain(kcl, dlg.Values)
                    ReplaceItem(e.Node, kcl)
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles TreeView1.AfterSelect
        ' The model generator works only on a Mdl0, so it is enabled only while one is selected.
        ModelGeneratorToolStripMenuItem.Enabled = TypeOf e.Node.Tag Is Mdl0
    End Sub

    Private Sub OpenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OpenToolStripMenuItem.Click
        Dim ofd As New OpenFileDialog With {.Filter = "SZS Files|*.szs|All Files|*.*"}
        If ofd.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        Try
            OpenFile(ofd.FileName)
        Catch ex As Exception
            MsgBox("Input file error" & vbCr & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub SaveToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SaveToolStripMenuItem.Click, SaveAsToolStripMenuItem.Click
        Try
            ' Save As always asks for a path; Save asks only when there is no file.
            If sender Is SaveAsToolStripMenuItem Then SaveAs() Else SaveCurrent()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub CloseToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CloseToolStripMenuItem.Click
        CloseCurrent()
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ExitToolStripMenuItem.Click
        ' Close raises FormClosing, which runs CloseCurrent's prompt.
        Close()
    End Sub

    Private Sub FormMain_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' Cancelling the save prompt keeps the window open.
        e.Cancel = Not CloseCurrent()
    End Sub

    Private Sub ImportNetsafePatchToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ImportNetsafePatchToolStripMenuItem.Click
        Dim ofd As New OpenFileDialog With {.Filter = "SZS File Patch|*.sfp|All Files|*.*"}
        If ofd.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        Try
            ImportPatch(ofd.FileName)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub ServerPatchesToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ServerPatchesToolStripMenuItem.Click
        ' Delete shows only for the stored user's patches, so the user is asked for first.
        LogOn()
        Dim dlg As New FormServerSFPBrowserDialog
        dlg.ShowDialog(Me)
    End Sub

    Private Sub USBGeckoToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles USBGeckoToolStripMenuItem.Click
        Dim dlg As New FormUSBGecko(Me)
        ' The dialog is shown modeless and is given this form, so it can load archives from memory
        ' into it.
        dlg.Show(Me)
    End Sub

    Private Sub ModelGeneratorToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ModelGeneratorToolStripMenuItem.Click
        ' Relies on the item being enabled only while a Mdl0 node is selected.
        Dim mdl As Mdl0 = TryCast(TreeView1.SelectedNode.Tag, Mdl0)
        ' Both space budgets start at the model data's length, with 2-byte indices. The dialog
        ' subtracts each layer's cost from them.
        Dim dlg As New FormModelGenerator With {.IndexSpace = mdl.data.Length, .VertexSpace = mdl.data.Length, .IndexSize = 2}
        dlg.ShowDialog(Me)
    End Sub

    Private Sub EditVerticesToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles EditVerticesToolStripMenuItem.Click
        Dim dlg As New FormEditVerticiesDialog
        dlg.ShowDialog(Me)
    End Sub

    Private Sub MinimapPositioningToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MinimapPositioningToolStripMenuItem.Click
        Dim dlg As New FormPosLDRU
        dlg.ShowDialog(Me)
    End Sub
End Class
