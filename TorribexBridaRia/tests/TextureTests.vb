Public Class TextureTests

    ''' <summary>Writes big-endian UInt32 values one after another from offset.</summary>
    Private Shared Sub Put(ByVal b As Byte(), ByVal offset As Integer, ParamArray v As UInteger())
        For i As Integer = 0 To v.Length - 1
            BitEndian.BigGetByte(v(i)).CopyTo(b, offset + 4 * i)
        Next
    End Sub

    Private Shared Function MakeTex0(ByVal format As TextureFormat, ByVal w As Integer, ByVal h As Integer, ByVal levels As Integer) As Tex0
        Dim b(&H40 + w * h * 8 - 1) As Byte
        Put(b, &H10, &H40)
        Put(b, &H1C, CUInt(w << 16 Or h), format, levels)
        Return New Tex0(b)
    End Function

    Private Shared Function MakeTPL(ByVal format As TextureFormat, ByVal w As Integer, ByVal h As Integer) As TPL
        Dim b(&H40 + w * h * 4 - 1) As Byte
        Put(b, 0, &H20AF30, 1, &HC, &H14, 0, CUInt(h << 16 Or w), format, &H40)
        Dim t As New TPL(b)
        t.ToBitmap() ' fills the size, as TexEdit's render does
        Return t
    End Function

    ''' <summary>Red and green grow with 2x + y, so each block's colours lie on a line; alpha falls with y.</summary>
    Private Shared Function Sample() As Bitmap
        Dim b As New Bitmap(16, 16)
        For x As Integer = 0 To 15
            For y As Integer = 0 To 15
                b.SetPixel(x, y, Color.FromArgb(255 - 8 * y, 10 * x + 5 * y + 8, 6 * x + 3 * y + 8, 128))
            Next
        Next
        Return b
    End Function

    ''' <summary>Compares got with src sampled every scale pixels; grey formats hold the channels' mean.</summary>
    Private Shared Sub Check(ByVal src As Bitmap, ByVal scale As Integer, ByVal got As Bitmap, ByVal tol As Integer, ByVal alpha As Boolean, ByVal grey As Boolean)
        For x As Integer = 0 To got.Width - 1
            For y As Integer = 0 To got.Height - 1
                Dim e As Color = src.GetPixel(x * scale, y * scale), g As Color = got.GetPixel(x, y)
                Dim i As Integer = (CInt(e.R) + e.G + e.B) \ 3
                For Each d As Integer In {If(alpha, e.A, 255) - g.A, If(grey, i, e.R) - g.R, If(grey, i, e.G) - g.G, If(grey, i, e.B) - g.B}
                    Assert.InRange(d, -tol, tol)
                Next
            Next
        Next
    End Sub

    ''' <summary>tol is the format's step widened by Importer's rounding (To5A3 makes alphas from 223 up opaque).</summary>
    <Theory>
    <InlineData(TextureFormat.I4, 20, False, True)>
    <InlineData(TextureFormat.I8, 1, False, True)>
    <InlineData(TextureFormat.IA4, 20, True, True)>
    <InlineData(TextureFormat.IA8, 1, True, True)>
    <InlineData(TextureFormat.RGB565, 12, False, False)>
    <InlineData(TextureFormat.RGB5A3, 40, True, False)>
    <InlineData(TextureFormat.RGBA8, 0, True, False)>
    <InlineData(TextureFormat.CMPR, 20, False, False)>
    Public Sub EncodedImageDecodesBack(ByVal format As TextureFormat, ByVal tol As Integer, ByVal alpha As Boolean, ByVal grey As Boolean)
        Dim t As TPL = MakeTPL(format, 16, 16)
        TexEdit.EncodeImage(Sample(), t, Nothing, True, False, 0, Nothing)
        Check(Sample(), 1, t.ToBitmap(), tol, alpha, grey)
    End Sub

    <Fact>
    Public Sub AllZoomsEncodesEveryLevel()
        Dim t As Tex0 = MakeTex0(TextureFormat.RGBA8, 16, 16, 2)
        t.ToBitmap()
        TexEdit.EncodeImage(Sample(), Nothing, t, False, True, 1, Nothing)
        Check(Sample(), 1, t.ToBitmap(), 0, True, False)
        ' Level 2 holds the mean of pixels 2x - 1 and 2x, at most 8 from pixel 2x.
        Check(Sample(), 2, t.ToBitmapLayer(2), 8, True, False)
    End Sub

    <Fact>
    Public Sub CmprMaximumCountsAPixelThatLoweredTheMinimum()
        Dim src As New Bitmap(8, 8)
        For x As Integer = 0 To 7
            For y As Integer = 0 To 7
                src.SetPixel(x, y, Color.FromArgb(If(x + y = 0, 200, 100), 0, 0))
            Next
        Next
        Dim t As TPL = MakeTPL(TextureFormat.CMPR, 8, 8)
        TexEdit.EncodeImage(src, t, Nothing, True, False, 0, Nothing)
        ' The first endpoint of the first sub-block is the maximum: red 200 is 25 in five bits.
        Assert.Equal(25, BitEndian.BigUInt16(t.data, &H30) >> 11)
    End Sub

    ''' <summary>Closes the editor after an edit as its close box does, answering Yes to the prompt from a timer.</summary>
    <Fact>
    Public Sub ClosingAfterAnEditAsksAndYesKeepsIt()
        Dim dlg As New TexEdit(MakeTPL(TextureFormat.RGBA8, 8, 8)), result As DialogResult
        AddHandler dlg.Shown, Sub()
                                  dlg.CaptureUndo()
                                  dlg.BeginInvoke(New MethodInvoker(AddressOf dlg.Close))
                              End Sub
        Assert.Equal(1, Dialogs.Answering(Nothing, Sub() result = dlg.ShowDialog()))
        Assert.Equal(DialogResult.OK, result)
    End Sub

    <Fact>
    Public Sub ZoomOutAtOneKeepsTheImageScrollable()
        Dim dlg As New TexEdit(MakeTPL(TextureFormat.RGBA8, 512, 512))
        dlg.Show()
        dlg.Button3.PerformClick()
        Assert.Equal({512 - dlg.Panel1.Width, 512 - dlg.Panel1.Height}, {dlg.HScrollBar1.Maximum, dlg.VScrollBar1.Maximum})
        dlg.Dispose()
    End Sub

    ''' <summary>
    ''' Imports into every level of a 16x8 texture of five levels: the encoder takes the last as 1x0 and refuses it. The
    ''' error is shown and the editor renders again.
    ''' </summary>
    <Fact>
    Public Sub FailedImportOfAllLevelsLeavesTheEditorRendering()
        Dim file As String = IO.Path.GetTempFileName
        Sample().Save(file, Imaging.ImageFormat.Png)
        Dim dlg As New TexEdit(MakeTex0(TextureFormat.RGBA8, 16, 8, 5))
        dlg.Show()
        Assert.Equal(2, Dialogs.Answering(file, AddressOf dlg.ImportToolStripMenuItem1.PerformClick))
        Assert.True(CBool(GetType(TexEdit).GetField("loaded", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(dlg)))
        dlg.Dispose()
        IO.File.Delete(file)
    End Sub

    <Fact>
    Public Sub OtherFormatsAreRefused()
        Dim ex As Exception = Assert.Throws(Of NotSupportedException)(Function() MakeTex0(8, 8, 8, 1).ToBitmap())
        Assert.Equal(Localization.GetString("FormatUnsupported"), ex.Message)
    End Sub
End Class
