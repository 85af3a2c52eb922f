Imports Torribex.BridaRia.PatchUploader

Public Class PatchTests
    Implements IDisposable

    ''' <summary>
    ''' One call creates store/patches under a fresh temporary folder, and Parent gives the store
    ''' root that the service is pointed at.
    ''' </summary>
    Private ReadOnly store As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString(), "patches")).Parent.FullName

    ''' <summary>A store of two patches: a.sfp changes ./a.bin at 2 and ./b.bin at 0, b.sfp ./b.bin at 1.</summary>
    Public Sub New()
        FormMain.svc.Url = store
        ' a.sfp sorts before b.sfp, so "First" is index 0 for RetreiveN and Delete.
        SZSPatch.Save(New NewSzsFilePatch With {.Name = "First", .Author = "bob (1)", .Desc = "two", .Changes = {
            New SzsFileChange With {.Path = "./a.bin", .Offset = 2, .Data = {&HAA, &HBB}}, New SzsFileChange With {.Path = "./b.bin", .Offset = 0, .Data = {9}}}}, IO.Path.Combine(store, "patches", "a.sfp"))
        SZSPatch.Save(New NewSzsFilePatch With {.Name = "Second", .Author = "ann", .Desc = "one", .Changes = {
            New SzsFileChange With {.Path = "./b.bin", .Offset = 1, .Data = {8}}}}, IO.Path.Combine(store, "patches", "b.sfp"))
    End Sub

    Private Shared Function Rows(ByVal dlg As FormServerSFPBrowserDialog) As IEnumerable(Of String)
        ' Each row becomes its cell values joined by "|", in the grid's column order.
        Return dlg.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell).Select(Function(c) c.Value)))
    End Function

    <Fact>
    Public Sub BrowserListsTheStoresPatches()
        Dim dlg As New FormServerSFPBrowserDialog
        dlg.Show()
        ' The third column is the number of changes, 2 and 1, not the changes themselves.
        Assert.Equal({"First|bob (1)|2|two", "Second|ann|1|one"}, Rows(dlg))
    End Sub

    <Fact>
    Public Sub DownloadedPatchImportsIntoTheArchive()
        Dim archive As String = IO.Path.Combine(store, "course.szs"), sfp As String = IO.Path.Combine(store, "got.sfp")
        IO.File.WriteAllBytes(archive, SZS.SaveFile(New List(Of SZSData) From {New SZSData With {.name = "./a.bin", .data = {1, 2, 3, 4, 5}}, New SZSData With {.name = "./b.bin", .data = {6, 7}}}, False))
        Dim main As New FormMain
        main.OpenFile(archive)
        ' Index 0 is "First"; it is saved to a file and imported from that file.
        SZSPatch.Save(FormMain.svc.RetreiveN(0), sfp)
        main.ImportPatch(sfp)
        ' a.bin {1,2,3,4,5} with AA BB at offset 2 becomes {1,2,AA,BB,5}, and b.bin {6,7} with 9
        ' at offset 0 becomes {9,7}.
        Assert.Equal({New Byte() {1, 2, &HAA, &HBB, 5}, New Byte() {9, 7}}, main.data.Select(Function(i) i.fullData))
        Assert.True(main.fileHasChanged)
    End Sub

    ''' <summary>
    ''' Opens the browser from the Tools menu with no user stored, answering the user name and password
    ''' boxes and then the browser from a timer: Delete shows for "bob (1)" only, and removes it.
    ''' </summary>
    <Fact>
    Public Sub DeleteAfterLogOnRemovesThePatch()
        ' The stored user name and password are kept here and written back in Finally, because the
        ' test empties them and new ones get saved.
        Dim settings = Global.Torribex.BridaRia.My.Settings, user As String = settings.Username, password As String = settings.Password
        Try
            ' With empty credentials, the menu item asks for a user name and password before the
            ' browser opens.
            settings.Username = "" : settings.Password = ""
            Dim answers As New Queue(Of String)({"bob", "pw"}), shown As New List(Of Boolean), left As IEnumerable(Of String) = Nothing
            Dim t As New Timer With {.Interval = 100}, ticks As Integer = 0
            AddHandler t.Tick, Sub()
                                   ' After 30 seconds the open dialogs are closed, so that a failure cannot wait without end.
                                   ticks += 1
                                   If ticks > 300 Then Application.OpenForms.OfType(Of Form).Where(Function(f) f.Modal).ToList().ForEach(Sub(f) f.Close())
                                   ' The boxes are forms of exactly type Form. Each tick fills the
                                   ' first text box of one of them with the next queued answer and
                                   ' accepts it.
                                   Dim box As Form = Application.OpenForms.OfType(Of Form).FirstOrDefault(Function(f) f.GetType Is GetType(Form))
                                   Dim dlg As FormServerSFPBrowserDialog = Application.OpenForms.OfType(Of FormServerSFPBrowserDialog).FirstOrDefault()
                                   If box IsNot Nothing Then
                                       box.Controls.OfType(Of TextBox).First.Text = If(answers.Count > 0, answers.Dequeue(), "")
                                       box.AcceptButton.PerformClick()
                                   ElseIf dlg IsNot Nothing AndAlso left Is Nothing AndAlso dlg.EntryBindingSource.Count = 2 Then
                                       left = {}
                                       For i As Integer = 0 To 1
                                           dlg.EntryBindingSource.Position = i
                                           dlg.ContextMenuStrip1.Show(dlg.DataGridView1, Point.Empty)
                                           ' Delete's availability is recorded for each row while
                                           ' the context menu is open on it.
                                           shown.Add(dlg.DeleteToolStripMenuItem.Available)
                                           dlg.ContextMenuStrip1.Close()
                                       Next
                                       dlg.EntryBindingSource.Position = 0
                                       ' Begun after this tick, so that the timer can answer what Delete asks.
                                       dlg.BeginInvoke(Sub()
                                                           dlg.DeleteToolStripMenuItem.PerformClick()
                                                           ' The remaining rows are read before the dialog
                                                           ' closes, since the grid goes away with it.
                                                           left = Rows(dlg).ToList()
                                                           dlg.Close()
                                                       End Sub)
                                   End If
                               End Sub
            t.Start()
            Dim main As New FormMain
            ' This click returns only after the browser closes; meanwhile the timer's ticks answer
            ' the boxes.
            main.ServerPatchesToolStripMenuItem.PerformClick()
            t.Stop()
            Assert.Equal("bob", settings.Username)
            ' What LogOn asked for is already saved, the last answer too.
            settings.Reload()
            Assert.Equal({"bob", "pw"}, {settings.Username, settings.Password})
            Assert.Equal({True, False}, shown)
            Assert.Equal({"Second|ann|1|one"}, left)
            ' Deleting removes the patch file from the store, not just the row.
            Assert.False(IO.File.Exists(IO.Path.Combine(store, "patches", "a.sfp")))
        Finally
            settings.Username = user : settings.Password = password : settings.Save()
        End Try
    End Sub

    <Fact>
    Public Sub UnreachableServerFailsTheList()
        ' An http address makes the service throw a WebException with ConnectFailure, which
        ' DownloadList lets pass out.
        FormMain.svc.Url = "http://localhost:1/sfpservice.asmx"
        Assert.Throws(Of Net.WebException)(Sub() Call New FormServerSFPBrowserDialog().DownloadList())
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        IO.Directory.Delete(store, True)
    End Sub
End Class
