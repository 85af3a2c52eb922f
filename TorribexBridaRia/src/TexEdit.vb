' Shows a texture of type Tex0 or TPL on a panel, lets the user zoom and scroll it, and replaces
' its pixel data from an imported image with undo and redo. Drawing runs render, which decodes the
' texture into shownBitmap, then Present, which paints that bitmap at the current zoom and scroll
' offset. Import takes undo snapshots through CaptureUndo, then sends the image through
' EncodeImage, which resamples it with ToColorArray for each zoom level and writes the encoded
' bytes back into the texture's data. The loaded flag must be True before anything is drawn, and
' isTpl picks which of tex or tpl is live.
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging

Public Class TexEdit
    Public tex As Tex0
    Public tpl As TPL
    ''' <summary>
    ''' Set once by the constructor that was called; only the matching one of tex and tpl is
    ''' assigned.
    ''' </summary>
    Dim isTpl As Boolean
    ''' <summary>
    ''' Cached decode of the current texture or level; Nothing makes the next Present call render
    ''' again.
    ''' </summary>
    Dim shownBitmap As Bitmap
    ''' <summary>
    ''' While False, render returns at once, so selection changes made during setup or import do no
    ''' decoding.
    ''' </summary>
    Dim loaded As Boolean = False
    ''' <summary>
    ''' Integer magnification, starting at 1 and changed only by doubling or halving, so it stays a
    ''' power of two.
    ''' </summary>
    Dim zoom As Integer = 1
    Dim change As Boolean = False
    ''' <summary>
    ''' Clones of earlier states, with the most recent at the end; redoList holds undone states with
    ''' the most recent at index 0.
    ''' </summary>
    Dim undoList As New List(Of SZSData)
    Dim redoList As New List(Of SZSData)

    ''' <summary>
    ''' Must be called before the live texture is modified: it stores a clone of the current state,
    ''' marks the editor as changed for the closing prompt, and drops any redo history.
    ''' </summary>
    Public Sub CaptureUndo()
        change = True
        If isTpl Then
            undoList.Add(CType(tpl.Clone, TPL))
        Else
            undoList.Add(CType(tex.Clone, Tex0))
        End If

        redoList.Clear()
        UndoToolStripMenuItem.Enabled = True
        RedoToolStripMenuItem.Enabled = False
    End Sub

    Public Sub New(ByVal texture As Tex0)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        tex = texture

        'add zoom levels
        For i As Integer = 1 To texture.ZoomLevels()
            ComboBox1.Items.Add(Localization.GetString("ZoomLevel") & " " & i)
        Next
        ' Setting the index raises SelectedIndexChanged, but render exits because loaded is still
        ' False, so the only decode is the explicit render below.
        ComboBox1.SelectedIndex = 0
        loaded = True
        isTpl = False
        render()
    End Sub

    Public Sub New(ByVal texture As TPL)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        tpl = texture
        ComboBox1.Items.Add(Localization.GetString("ZoomLevel") & " 1")
        ' A TPL has a single level, so the selector stays hidden with its one entry selected.
        ComboBox1.Visible = False
        ComboBox1.SelectedIndex = 0
        loaded = True
        isTpl = True
        render()
    End Sub


    Public Sub render()
        If Not loaded Then
            Exit Sub
        End If

        If isTpl Then
            tpl.Clean()
            shownBitmap = tpl.ToBitmap()
        Else
            tex.Clean()
            ' Index 0 uses the full bitmap; any other index n is decoded with ToBitmapLayer(n +
            ' 1).
            If ComboBox1.SelectedIndex = 0 Then
                shownBitmap = tex.ToBitmap()
            Else
                shownBitmap = tex.ToBitmapLayer(ComboBox1.SelectedIndex + 1)
            End If
        End If

        Present()
    End Sub

    Public Sub Present()
        ' A zoom below 1 is raised to 1 here.
        If zoom < 1 Then
            zoom = 1
        End If

        Try
            ' When shownBitmap is Nothing, render fills it and calls back into Present; if loaded
            ' is False, render returns early and nothing is drawn.
            If shownBitmap Is Nothing Then
                render()
                Exit Sub
            End If

            Dim g As Graphics = Panel1.CreateGraphics
            g.Clear(Color.Black)
            g.CompositingQuality = Drawing2D.CompositingQuality.HighSpeed

            ' Shifting the origin by the scroll values makes the scroll bars select which part of
            ' the enlarged image lands in the panel.
            g.TranslateTransform(-HScrollBar1.Value, -VScrollBar1.Value)

            ' Any exception while drawing is swallowed by the Catch below.
            g.DrawImage(shownBitmap, 0, 0, shownBitmap.Width * zoom, shownBitmap.Height * zoom)
            g.Dispose()
        Catch ex As Exception
            'lazy
        End Try
    End Sub

    Private Sub TexEdit_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' This prompt appears when closing other than by OK after an edit (under Mono the close
        ' box leaves DialogResult None here). Yes keeps the edits, No discards them, and any other
        ' answer keeps the form open.
        If Me.DialogResult <> System.Windows.Forms.DialogResult.OK And change Then
            Select Case MsgBox(Localization.GetString("FileChanged"), MsgBoxStyle.OkCancel + MsgBoxStyle.AbortRetryIgnore + MsgBoxStyle.Critical + MsgBoxStyle.Question, "Texture editor")
                Case MsgBoxResult.Yes
                    Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Case MsgBoxResult.No
                    Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                Case Else 'cancel
                    e.Cancel = True
            End Select
        End If
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        render()
    End Sub

    ''' <summary>
    ''' Zooms in: doubles zoom, then sets each scroll bar's Maximum to the scaled size minus the
    ''' panel size, never below zero. Example: width 256, zoom 1 to 2, panel 300 wide gives 512 -
    ''' 300 = 212.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If isTpl Then
            ' A zero Width or Height triggers a ToBitmap call before the sizes are read; the
            ' returned bitmap is discarded.
            If tpl.Height = 0 Or tpl.Width = 0 Then
                tpl.ToBitmap()
            End If
            zoom *= 2

            Dim w As Integer = tpl.Width * zoom - Panel1.Width
            If w < 0 Then
                w = 0
            End If
            HScrollBar1.Maximum = w

            Dim h As Integer = tpl.Height * zoom - Panel1.Height
            If h < 0 Then
                h = 0
            End If
            VScrollBar1.Maximum = h
        Else
            If tex.Height = 0 Or tex.Width = 0 Then
                tex.ToBitmap()
            End If
            zoom *= 2

            Dim w As Integer = tex.Width * zoom - Panel1.Width
            If w < 0 Then
                w = 0
            End If
            HScrollBar1.Maximum = w

            Dim h As Integer = tex.Height * zoom - Panel1.Height
            If h < 0 Then
                h = 0
            End If
            VScrollBar1.Maximum = h
        End If

        Present()
    End Sub

    ''' <summary>
    ''' Zooms out with the same limit arithmetic as Button2_Click.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        If isTpl Then
            If tpl.Height = 0 Or tpl.Width = 0 Then
                tpl.ToBitmap()
            End If
            ' Integer halving, floored at 1: zoom 4 becomes 2, and zoom 1 gives 0, which is raised
            ' back to 1.
            zoom = Math.Max(zoom \ 2, 1)

            Dim w As Integer = tpl.Width * zoom - Panel1.Width
            If w < 0 Then
                w = 0
            End If
            ' The current position is pulled down to the new limit before Maximum shrinks, so the
            ' view never starts past the edge of the smaller image.
            If HScrollBar1.Value > w Then
                HScrollBar1.Value = w
            End If
            HScrollBar1.Maximum = w

            Dim h As Integer = tpl.Height * zoom - Panel1.Height
            If h < 0 Then
                h = 0
            End If
            If VScrollBar1.Value > h Then
                VScrollBar1.Value = h
            End If
            VScrollBar1.Maximum = h
        Else
            If tex.Height = 0 Or tex.Width = 0 Then
                tex.ToBitmap()
            End If
            zoom = Math.Max(zoom \ 2, 1)

            Dim w As Integer = tex.Width * zoom - Panel1.Width
            If w < 0 Then
                w = 0
            End If
            If HScrollBar1.Value > w Then
                HScrollBar1.Value = w
            End If
            HScrollBar1.Maximum = w

            Dim h As Integer = tex.Height * zoom - Panel1.Height
            If h < 0 Then
                h = 0
            End If
            If VScrollBar1.Value > h Then
                VScrollBar1.Value = h
            End If
            VScrollBar1.Maximum = h
        End If

        Present()
    End Sub

    ''' <summary>
    ''' Each repaint decodes the texture again through render rather than reusing shownBitmap.
    ''' </summary>
    Private Sub Panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint
        render()
    End Sub

    Private Sub VScrollBar1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles VScrollBar1.ValueChanged
        Present()
    End Sub

    Private Sub HScrollBar1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles HScrollBar1.ValueChanged
        Present()
    End Sub

    ''' <summary>
    ''' Moves the live object to the front of redoList and makes the newest snapshot live.
    ''' </summary>
    Private Sub UndoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UndoToolStripMenuItem.Click
        If undoList.Count > 0 Then
            If isTpl Then
                redoList.Insert(0, tpl)
                tpl = CType(undoList(undoList.Count - 1), TPL)
            Else
                redoList.Insert(0, tex)
                tex = CType(undoList(undoList.Count - 1), Tex0)
            End If

            undoList.RemoveAt(undoList.Count - 1)
            RedoToolStripMenuItem.Enabled = True

            If undoList.Count = 0 Then
                UndoToolStripMenuItem.Enabled = False
            End If
            render()
        End If
    End Sub

    ''' <summary>
    ''' Reads redoList(0) without checking Count; it relies on the menu item being disabled once
    ''' redoList empties, because indexing an empty list throws.
    ''' </summary>
    Private Sub RedoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RedoToolStripMenuItem.Click
        If isTpl Then
            undoList.Add(tpl)
            tpl = CType(redoList(0), TPL)
        Else
            undoList.Add(tex)
            tex = CType(redoList(0), Tex0)
        End If

        redoList.RemoveAt(0)
        UndoToolStripMenuItem.Enabled = True

        If redoList.Count = 0 Then
            RedoToolStripMenuItem.Enabled = False
        End If
        render()
    End Sub

    ''' <summary>
    ''' Writes the view as PNG, choosing the level by the same index mapping that render uses.
    ''' </summary>
    Private Sub ExportToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportToolStripMenuItem1.Click
        If SFD.ShowDialog = DialogResult.Cancel Then
            Exit Sub
        End If

        Try
            If isTpl Then
                tpl.ToBitmap.Save(SFD.FileName, Imaging.ImageFormat.Png)
            Else
                If ComboBox1.SelectedIndex = 0 Then
                    tex.ToBitmap.Save(SFD.FileName, Imaging.ImageFormat.Png)
                Else
                    tex.ToBitmapLayer(ComboBox1.SelectedIndex + 1).Save(SFD.FileName, Imaging.ImageFormat.Png)
                End If
            End If
        Catch ex As Exception
            MsgBox("Exporter Error" & Chr(13) & ex.Message, MsgBoxStyle.Critical)
        End Try

    End Sub

    ''' <summary>
    ''' Encodes a bitmap into the texture's data at level layer, and with allZooms also into every
    ''' level below it down to 0. All work happens on a copy of data, so if encoding throws, the
    ''' texture keeps its old bytes.
    ''' </summary>
    Public Shared Function EncodeImage(ByVal image As Bitmap, ByVal tpl As TPL, ByVal tex As Tex0, ByVal isTpl As Boolean, ByVal allZooms As Boolean, ByVal layer As Integer, ByVal progress As System.ComponentModel.ProgressChangedEventHandler) As Boolean
        Dim format As SZSImage.TextureFormat

        If isTpl Then
            format = tpl.GetFormat()
        Else
            format = tex.GetFormat()
        End If

        Dim data() As Byte
        If isTpl Then
            data = CType(tpl.data.Clone(), Byte())
        Else
            data = CType(tex.data.Clone(), Byte())
        End If

        Dim off As Integer
        Dim w As Integer
        Dim h As Integer
        Dim len As Integer
        ' Each pass recomputes off from zero for the current value of layer.
        Do
            off = 0

            If isTpl Then
                w = tpl.Width
                h = tpl.Height
                ' Bytes in the full-size level. Example: 64x64 at 4 bpp gives 64 * 64 * 0.5 =
                ' 2048.
                len = CInt(tpl.Width * tpl.Height * (SZSImage.GetBPP(tpl.GetFormat) / 8)) 'fraction of bytes resolves to an integer here.

                ' For a TPL, the start is a big-endian 32-bit value read at byte 12, less 16.
                off += BitEndian.BigSInt32(data, 12) - 16
            Else
                w = tex.Width
                h = tex.Height
                len = CInt(tex.Width * tex.Height * (SZSImage.GetBPP(tex.GetFormat) / 8))
            End If

            'sum up lengths of zoom levels until we get the offset for our target layer.
            For i As Integer = 0 To layer - 1
                ' Each level is a quarter the size of the one before it. Example: len 2048 and
                ' layer 2 give off = 2048 + 512 = 2560.
                off += CInt(len * 0.25 ^ i)
            Next

            ' Shifting the full size right by layer halves it once per level: 64 >> 2 = 16.
            Dim colArray As Color(,) = ToColorArray(image, w >> layer, h >> layer)

            SZSImage.Encode(data, off, colArray, format)
            If allZooms = False Then
                Exit Do
            End If

            ' Counts down one level per pass. When layer reaches 0, allZooms is cleared, so level
            ' 0 is still encoded and the loop then exits.
            layer -= 1
            If layer = 0 Then
                allZooms = False
            End If
        Loop

        ' The new bytes are assigned only after every level has encoded; Clean is then called on
        ' the texture.
        If isTpl Then
            tpl.data = data
            tpl.Clean()
        Else
            tex.data = data
            tex.Clean()
        End If

        Return True
    End Function

    ''' <summary>
    ''' Box-filter resize. Each output pixel averages a block about one scale step wide, centred on
    ''' floor(index * scale) in the source.
    ''' </summary>
    Private Shared Function ToColorArray(ByVal image As Bitmap, ByVal newWidth As Integer, ByVal newHeight As Integer) As Color(,)
        '
        'will resize with interpolation
        '

        Dim wm As Double = image.Width / newWidth
        Dim hm As Double = image.Height / newHeight

        Dim colours As Color(,) = New Color(newWidth - 1, newHeight - 1) {}

        ' Example shrinking 256 to 64: wm = 4, so w = 4, wMin = -2, and after the adjustment below
        ' w = 1. The offsets -2..1 give 4 samples per axis.
        Dim w As Integer = CInt(Math.Ceiling(wm))
        Dim h As Integer = CInt(Math.Ceiling(hm))
        Dim wMin As Integer = CInt(0 - Math.Floor(w / 2.0R))
        Dim hMin As Integer = CInt(0 - Math.Floor(h / 2.0R))
        ' From here on, w and h are the inclusive upper offsets, not counts.
        w += wMin - 1
        h += hMin - 1

        ' When enlarging, for example 32 to 64 with wm = 0.5, the block is one sample, so each
        ' source pixel is simply repeated.
        Dim pixels As Double = (w - wMin + 1) * (h - hMin + 1) 'this is the weight

        Dim x As Integer
        Dim y As Integer
        For xi As Integer = 0 To newWidth - 1
            For yi As Integer = 0 To newHeight - 1

                Dim A As Double = 0.0R
                Dim R As Double = 0.0R
                Dim G As Double = 0.0R
                Dim B As Double = 0.0R

                For xw As Integer = wMin To w
                    For hw As Integer = hMin To h
                        ' Coordinates are clamped to the image, so samples past an edge reuse edge
                        ' pixels and the divisor stays constant.
                        x = Math.Max(Math.Min(CInt(Math.Floor(xi * wm)) + xw, image.Width - 1), 0)
                        y = Math.Max(Math.Min(CInt(Math.Floor(yi * hm)) + hw, image.Height - 1), 0)
                        Dim pixel As Color = image.GetPixel(x, y)

                        A += pixel.A / 255.0R
                        R += pixel.R / 255.0R
                        G += pixel.G / 255.0R
                        B += pixel.B / 255.0R
                    Next
                Next

                A /= pixels
                R /= pixels
                G /= pixels
                B /= pixels

                ' Rounding can push an average slightly above 1, so each channel is capped before
                ' scaling back to 0..255.
                If A > 1.0R Then
                    A = 1.0R
                End If

                If R > 1.0R Then
                    R = 1.0R
                End If

                If G > 1.0R Then
                    G = 1.0R
                End If

                If B > 1.0R Then
                    B = 1.0R
                End If

                colours(xi, yi) = Color.FromArgb(CInt(A * 255), CInt(R * 255), CInt(G * 255), CInt(B * 255))
            Next
        Next

        Return colours
    End Function

    ''' <summary>
    ''' Replaces texture data from an image file chosen by the user.
    ''' </summary>
    Private Sub ImportToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportToolStripMenuItem1.Click
        If OFD.ShowDialog = DialogResult.Cancel Then
            Exit Sub
        End If

        StatusLabel.Text = "Importing texture..."
        ProgressBar1.Value = 0
        ProgressBar1.Visible = True
        ' Lets the status label and progress bar paint before the import starts.
        Application.DoEvents()

        Try
            Dim b As Bitmap = CType(Bitmap.FromFile(OFD.FileName), Bitmap)
            Dim allZooms As Boolean = False

            If ComboBox1.Items.Count > 1 Then
                If MsgBox(Localization.GetString("ZoomDetected"), vbQuestion + vbYesNo) = vbYes Then
                    allZooms = True 'user wants zoom edit
                    'jump to smallest
                    loaded = False
                    ' With loaded False, this selection change does not render. Encoding then
                    ' starts at the last level and works down to 0.
                    ComboBox1.SelectedIndex = ComboBox1.Items.Count - 1
                End If
            End If

            ' The snapshot taken here holds the pre-import state, which lets Undo revert the whole
            ' import.
            CaptureUndo()
            shownBitmap = Nothing
            If EncodeImage(b, tpl, tex, isTpl, allZooms, ComboBox1.SelectedIndex, AddressOf ProgressBar) = False Then
                Exit Try
            End If
            ' Bitmap.FromFile keeps the file open until the bitmap is disposed.
            b.Dispose()

            loaded = True
            ' Moving the selection away and back raises SelectedIndexChanged, so render decodes
            ' the new data. If last is already 0, no event fires, but the zoom pair below reaches
            ' Present, which renders because shownBitmap was cleared.
            Dim last As Integer = ComboBox1.SelectedIndex
            ComboBox1.SelectedIndex = 0
            ComboBox1.SelectedIndex = last
            ' Zooming in and then out returns zoom to its old value while recomputing the scroll
            ' limits for the new data.
            Button2_Click(Nothing, Nothing)
            Button3_Click(Nothing, Nothing)

        Catch ex As Exception
            ' Rendering is turned back on, or the editor would never redraw after a failed
            ' encode of all zoom levels.
            loaded = True
            MsgBox("Importer error." & Chr(13) & ex.Message, vbCritical)
        End Try

        StatusLabel.Text = ""
        ProgressBar1.Visible = False
    End Sub

    ''' <summary>
    ''' Receives progress reports; this is the handler passed to EncodeImage.
    ''' </summary>
    Private Sub ProgressBar(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs)
        ProgressBar1.Value = e.ProgressPercentage
    End Sub

    Private Sub TexEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
