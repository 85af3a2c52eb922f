''' <summary>
''' Tests the USB Gecko form against a folder of files named by hex address, which hold the memory
''' the form reads and writes. The constructor points the USBGECKO_RAM environment variable at a
''' fresh temporary folder and fills it with a game id, a packed archive and a packed brres. Each
''' test then clicks the form's buttons and checks what reaches the FormMain the form was given.
''' Every instance owns its folder and both forms, and Dispose closes the forms before deleting the
''' folder.
''' </summary>
Public Class GeckoTests
    Implements IDisposable

    Private ReadOnly ram As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString())).FullName
    Private ReadOnly main As New FormMain
    Private ReadOnly form As New FormUSBGecko(main)

    ''' <summary>A memory folder: game id at 0x80000000, a course archive at 0x9107B1A0 and a brres at 0x90100000.</summary>
    Public Sub New()
        ' The variable is set before any form is shown, and the shared usbgecko field is cleared
        ' so that a value left by another test is not reused.
        Environment.SetEnvironmentVariable("USBGECKO_RAM", ram)
        USBGeckoWrapper.usbgecko = Nothing
        IO.File.WriteAllBytes(IO.Path.Combine(ram, "80000000.bin"), Text.Encoding.ASCII.GetBytes("RMCP01"))
        IO.File.WriteAllBytes(IO.Path.Combine(ram, "9107B1A0.bin"), Packed(SZS.SaveFile(Items(1), False)))
        IO.File.WriteAllBytes(IO.Path.Combine(ram, "90100000.bin"), Packed(Text.Encoding.ASCII.GetBytes("bres" & New String("."c, 12))))
    End Sub

    Private Shared Function Items(ByVal first As Byte) As List(Of SZSData)
        Return New List(Of SZSData) From {New SZSData With {.name = "./course.kmp", .data = {first, 2, 3}}, New SZSData With {.name = "./readme.txt", .data = {4, 5}}}
    End Function

    ''' <summary>The 0x10-byte "UD.." header with the length at offset 4, then the bytes.</summary>
    Private Shared Function Packed(ByVal bytes As Byte()) As Byte()
        ' For the 16-byte brres this gives 55 44 00 00, then 00 00 00 10, then eight zero bytes
        ' and the payload: 0x20 bytes in all.
        Return New Byte() {&H55, &H44, 0, 0}.Concat(BitEndian.BigGetByte(CUInt(bytes.Length))).Concat(New Byte(7) {}).Concat(bytes).ToArray()
    End Function

    <Fact>
    Public Sub ReloadListsSzsAndBrres()
        form.Show()
        form.ReloadButton.PerformClick()
        Dim length = SZS.SaveFile(Items(1), False).Length.ToString("X8")
        ' Entries come in address order, and each length is the payload's, without the 0x10-byte
        ' header: 0x10 for the brres.
        Assert.Equal({"0x90100000 [brres Length: 0x00000010]", "0x9107B1A0 [SZS Length: 0x" & length & "]"}, form.FilesListBox.Items.Cast(Of String))
        Assert.True(form.ExtractAllButton.Enabled)
    End Sub

    <Theory, InlineData(False), InlineData(True)>
    Public Sub OpenPutsTheArchiveIntoFormMain(ByVal fromList As Boolean)
        form.Show()
        If fromList Then
            form.ReloadButton.PerformClick()
            form.FilesListBox.SelectedIndex = 1
            form.OpenButton.PerformClick()
        Else
            form.OpenCourseButton.PerformClick()
        End If
        Assert.Equal({"./course.kmp", "./readme.txt"}, main.TreeView1.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
        Assert.True(main.isRam)
        Assert.Equal(&H9107B1A0UI, main.ramLocation)
    End Sub

    <Fact>
    Public Sub OpenCourseHiddenForOtherGames()
        IO.File.WriteAllBytes(IO.Path.Combine(ram, "80000000.bin"), Text.Encoding.ASCII.GetBytes("RSBE01"))
        form.Show()
        Assert.False(form.OpenCourseButton.Visible)
    End Sub

    <Fact>
    Public Sub SaveWritesTheEditBackIntoMemory()
        form.Show()
        form.OpenCourseButton.PerformClick()
        ' Only the first byte changes, so the expected memory file is the same archive built from
        ' Items(9) and packed again.
        main.data(0).data(0) = 9
        Assert.True(main.SaveCurrent())
        Assert.Equal(Packed(SZS.SaveFile(Items(9), False)), IO.File.ReadAllBytes(IO.Path.Combine(ram, "9107B1A0.bin")))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Dispose()
        main.Dispose()
        IO.Directory.Delete(ram, True)
    End Sub
End Class
