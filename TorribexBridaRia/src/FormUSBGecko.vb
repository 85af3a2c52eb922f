' Lets the user scan console memory read through a USB Gecko, list the SZS and brres blocks found
' in it, save them to disk, or load one into the main form's editor. ReloadButton_Click copies the
' whole range into the data field and fills FilesListBox. The extract handlers copy payloads out
' of that snapshot, while the open handlers read live memory again at the listed address. Each
' path that pauses the device unfreezes it before leaving, and the form stays disabled while work
' runs. Loading passes the bytes to SZS.LoadFile and marks the main form as RAM-backed.
Imports UsbGeckoDotNet

Public Class FormUSBGecko
    Private mainForm As FormMain
    ''' <summary>
    ''' Snapshot filled by ReloadButton_Click. The extract handlers index into it with the addresses
    ''' listed in FilesListBox, so they only work after a reload, which is also the step that fills
    ''' that list.
    ''' </summary>
    Private data As Byte()
    Private Sub PaintGradient(ByVal sender As Object, ByVal e As PaintEventArgs) Handles Me.Paint
        ' The gradient runs from white at the bottom edge to light green at the top. The brush is
        ' disposed right after use because the handler runs on every repaint.
        Dim lgBrush As New Drawing2D.LinearGradientBrush(New Point(0, Height), New Point(0, 0), Color.White, Color.FromArgb(192, 255, 192))
        e.Graphics.FillRectangle(lgBrush, e.ClipRectangle)
        lgBrush.Dispose()
    End Sub

    Public Sub New(ByVal mainForm As FormMain)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        Me.mainForm = mainForm
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub FormUSBGecko_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The course button is shown only when USBGeckoWrapper.isMKW is true. If reading that
            ' member throws, the error is shown and the form still opens.
            OpenCourseButton.Visible = USBGeckoWrapper.isMKW
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub FilesListBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FilesListBox.SelectedIndexChanged
        Try
            ' Every later control copies this one flag, so extract and open are enabled exactly
            ' when a list entry is selected.
            ContextMenuStrip1.Enabled = FilesListBox.SelectedIndex > -1
            ExtractButton.Enabled = ContextMenuStrip1.Enabled
            ExtractToolStripMenuItem.Enabled = ExtractButton.Enabled
            OpenButton.Enabled = ContextMenuStrip1.Enabled
            OpenToolStripMenuItem.Enabled = OpenButton.Enabled
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub OpenCourseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenCourseButton.Click
        Try
            Dim courseData As Byte()
            Dim courseSizeData As Byte()
            Dim size As Int32

            ' Each try reads 32 bytes: a 16-byte header with bytes 55 44 at offsets 0 and 1, then
            ' the payload's first bytes 55 AA 38 2D at offsets 16 to 19. Up to 6 positions are
            ' tried, 16 bytes apart, from this address.
            Dim start As UInt32 = &H910AE300UI
            Dim ending As UInt32
            Dim courseVarStart As Byte()

            USBGeckoWrapper.usbgecko.Pause()
            Me.Enabled = False

            Dim i = 0
            Do
                courseVarStart = USBGeckoWrapper.usbgecko.ReadMemory(start, start + 32)

                ' Start moves 16 bytes even on a match, so after the loop it points at the
                ' payload, just past the header.
                start += &H10
                i += 1
            Loop Until courseVarStart(0) = &H55 And courseVarStart(1) = &H44 And courseVarStart(16) = &H55 And courseVarStart(17) = &HAA And courseVarStart(18) = &H38 And courseVarStart(19) = &H2D Or i >= 6

            If Not (courseVarStart(0) = &H55 And courseVarStart(1) = &H44 And courseVarStart(16) = &H55 And courseVarStart(17) = &HAA And courseVarStart(18) = &H38 And courseVarStart(19) = &H2D) Then
                ' If the first window has no match, a second window of up to 12 positions, also 16
                ' bytes apart, is searched.
                start = &H9107B1A0UI

                i = 0
                Do
                    courseVarStart = USBGeckoWrapper.usbgecko.ReadMemory(start, start + 32)

                    start += &H10
                    i += 1

                Loop Until courseVarStart(0) = &H55 And courseVarStart(1) = &H44 And courseVarStart(16) = &H55 And courseVarStart(17) = &HAA And courseVarStart(18) = &H38 And courseVarStart(19) = &H2D Or i >= &HC

                If Not (courseVarStart(0) = &H55 And courseVarStart(1) = &H44 And courseVarStart(16) = &H55 And courseVarStart(17) = &HAA And courseVarStart(18) = &H38 And courseVarStart(19) = &H2D) Then
                    MessageBox.Show("No course was found loaded in the RAM", mainForm.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    USBGeckoWrapper.usbgecko.Unfreeze()
                    Me.Enabled = True
                    Exit Sub
                End If
            End If
            ' Start is 16 bytes past the header, so this stores the header's own address.
            mainForm.ramLocation = start - &H10

            ReDim courseSizeData(3)
            ' Bytes 4 to 7 of the header hold the payload size, big-endian. Reversing them lets
            ' BitConverter read it on a little-endian machine; for example, 00 01 23 40 gives
            ' 0x12340.
            Array.Copy(courseVarStart, 4, courseSizeData, 0, 4)
            Array.Reverse(courseSizeData)
            size = BitConverter.ToInt32(courseSizeData, 0)

            ' The current file is closed only after the block is found. If CloseCurrent returns
            ' False, nothing changes and the game resumes.
            If Not mainForm.CloseCurrent() Then
                USBGeckoWrapper.usbgecko.Unfreeze()
                Me.Enabled = True
                Exit Sub
            End If

            ending = start + CUInt(size)

            ' ReadMemory's end address is exclusive, so this reads exactly size bytes of payload.
            courseData = USBGeckoWrapper.usbgecko.ReadMemory(start, ending)
            mainForm.curFileData = courseData

            If courseData Is Nothing Then
                MessageBox.Show("Data could not be loaded.", mainForm.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                USBGeckoWrapper.usbgecko.Unfreeze()
                Me.Enabled = True
                Exit Sub
            End If

            Try
                mainForm.curFileData = courseData
                mainForm.data = SZS.LoadFile(courseData, mainForm.curFileInfo, mainForm)
                ' These flags tell the main form that its data came from RAM at ramLocation and
                ' not from a file on disk.
                mainForm.isRam = True
                mainForm.fileHasChanged = True
                mainForm.ImportNetsafePatchToolStripMenuItem.Enabled = True
                mainForm.LoadTree()
            Catch ex As Exception
                MsgBox("Input file error" & vbCr & ex.Message, MsgBoxStyle.Critical)
                USBGeckoWrapper.usbgecko.Unfreeze()
                Me.Enabled = True
                Exit Sub
            End Try

            USBGeckoWrapper.usbgecko.Unfreeze()
            Me.Enabled = True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
            ' The game is resumed unless the device itself is what failed.
            Try : USBGeckoWrapper.usbgecko.Unfreeze() : Catch : End Try
            Me.Enabled = True
        End Try
    End Sub

    Private Sub ReloadButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReloadButton.Click
        Try
            Me.Enabled = False

            Dim start As UInt32 = &H90000000UI
            ' 0x3800000 bytes read in 0x100000-byte chunks gives 56 chunks. For example, chunk 3
            ' covers 0x90300000 up to 0x90400000, and its bytes land at data index 0x300000.
            Dim size As UInt32 = &H3800000UI
            Dim incrementBy As UInt32 = &H100000UI
            Dim incrementer As UInt32
            ReDim data(size - 1)

            Dim line As Byte()
            Dim subDivide As UInt32
            incrementer = 0
            subDivide = size \ incrementBy

            ' The progress bar counts chunks, not bytes.
            Me.ProgressBar1.Maximum = subDivide

            For incrementer = 0 To subDivide - 1UI
                Me.ProgressBar1.Value = incrementer
                Application.DoEvents() 'fixes progress bar lagging

                Dim incrementFinish As UInt32 = start + ((incrementer + 1UI) * incrementBy)
                ' This test is true only for the last chunk, whose end address is pulled back by
                ' one.
                If incrementFinish = start + size Then
                    incrementFinish = incrementFinish - 1UI
                End If

                line = USBGeckoWrapper.usbgecko.ReadMemory(start + (incrementer * incrementBy), incrementFinish)
                ' Each chunk is placed at its offset from start, so data(k) mirrors address
                ' 0x90000000 + k.
                line.CopyTo(data, incrementer * incrementBy)
            Next

            FilesListBox.Items.Clear()
            Application.DoEvents()

            Dim i As Integer
            ' The bound keeps i + 19 inside the array. Only offsets with 55 44 are examined, and
            ' the bytes at offset 16 to 19 decide whether the entry is labelled brres or SZS.
            For i = 0 To data.Length - 24
                If data(i) = &H55 And data(i + 1) = &H44 Then
                    If data(i + 16) = &H62 And data(i + 17) = &H72 And data(i + 18) = &H65 And data(i + 19) = &H73 Then
                        ' Each entry begins with "0x" and exactly eight hex digits of the address.
                        ' The extract and open handlers rely on this when they take Substring(2,
                        ' 8).
                        FilesListBox.Items.Add("0x" & (start + i).ToString("X8") & " [brres Length: 0x" & BitEndian.BigUInt32(data, i + 4).ToString("X8") & "]")
                    ElseIf data(i + 16) = &H55 And data(i + 17) = &HAA And data(i + 18) = &H38 And data(i + 19) = &H2D Then
                        FilesListBox.Items.Add("0x" & (start + i).ToString("X8") & " [SZS Length: 0x" & BitEndian.BigUInt32(data, i + 4).ToString("X8") & "]")
                    End If
                    Application.DoEvents()
                End If
            Next

            FilesListBox.Enabled = FilesListBox.Items.Count > 0
            ExtractAllButton.Enabled = FilesListBox.Items.Count > 0
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
        Me.Enabled = True
    End Sub

    Private Sub ExtractAllButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExtractAllButton.Click
        Try
            Dim fs As New FolderBrowserDialog
            If fs.ShowDialog() = DialogResult.Cancel Then
                Exit Sub
            End If
            Me.Enabled = False

            Dim i As Integer = 0
            For Each itemObject As Object In FilesListBox.Items
                ' For an entry like "0x90A12340 [SZS ...]", this gives "90A12340". Subtracting
                ' 0x90000000 turns it into the snapshot index 0xA12340.
                Dim item As String = itemObject.ToString.Substring(2, 8)
                Dim start As UInt32 = UInt32.Parse(item, Globalization.NumberStyles.HexNumber) - &H90000000UI
                ' The size is read from bytes 4 to 7 of the header in the snapshot. The payload
                ' copied starts 16 bytes later, so the header itself is not written out.
                Dim size As UInt32 = BitEndian.BigUInt32(data, start + 4)
                Dim dataChunk(size - 1) As Byte
                Array.Copy(data, start + &H10, dataChunk, 0, dataChunk.Length)

                ' Files are numbered by list position and named with the block's address.
                ' FileMode.Create overwrites any file with the same name.
                Dim fileInfo As New IO.FileInfo(fs.SelectedPath & "\Ram File " & i & " Location 0x" & item & ".szs")
                Dim stream = fileInfo.Open(IO.FileMode.Create, IO.FileAccess.Write)
                Try
                    stream.Write(dataChunk, 0, dataChunk.Length)
                Finally
                    stream.Close()
                End Try
                i = i + 1
            Next
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
        Me.Enabled = True
    End Sub

    Private Sub ExtractButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExtractButton.Click, ExtractToolStripMenuItem.Click
        Try
            ' The menu item can fire this handler too, so an empty selection is checked here and
            ' not only by the disabled button.
            If FilesListBox.SelectedIndex < 0 Then
                Exit Sub
            End If

            Dim fs As New SaveFileDialog()

            If fs.ShowDialog() = DialogResult.Cancel Then
                Exit Sub
            End If

            Me.Enabled = False

            Dim item As String = FilesListBox.SelectedItem.ToString.Substring(2, 8)
            ' Same address-to-index conversion as in ExtractAllButton_Click. The bytes come from
            ' the snapshot taken at the last reload, not from live memory.
            Dim start As UInt32 = UInt32.Parse(item, Globalization.NumberStyles.HexNumber) - &H90000000UI
            Dim size As UInt32 = BitEndian.BigUInt32(data, start + 4)
            Dim dataChunk(size - 1) As Byte
            Array.Copy(data, start + &H10, dataChunk, 0, dataChunk.Length)

            Dim fileInfo As New IO.FileInfo(fs.FileName)
            Dim stream = fileInfo.Open(IO.FileMode.Create, IO.FileAccess.Write)
            Try
                stream.Write(dataChunk, 0, dataChunk.Length)
            Finally
                stream.Close()
            End Try
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
        Me.Enabled = True
    End Sub

    Private Sub OpenButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenButton.Click, OpenToolStripMenuItem.Click
        Try
            Dim item As String = FilesListBox.SelectedItem.ToString.Substring(2, 8)
            ' Unlike the extract handlers, the full address is kept, because memory is read from
            ' the device here.
            Dim start As UInt32 = UInt32.Parse(item, Globalization.NumberStyles.HexNumber)
            Dim check As Byte()
            Dim size As Byte()
            Dim dataSize As Integer

            Dim filedata As Byte()

            Dim ending As UInt32

            USBGeckoWrapper.usbgecko.Pause()

            ' The header is checked again on live memory, since the game may have moved or freed
            ' the block since the list was built.
            check = USBGeckoWrapper.usbgecko.ReadMemory(start, start + 32)
            ' Moves start past the 16-byte header so the later read returns only the payload. The
            ' header address is restored for ramLocation below.
            start += &H10
            If Not (check(0) = &H55 And check(1) = &H44 And check(16) = &H55 And check(17) = &HAA And check(18) = &H38 And check(19) = &H2D) Then
                MessageBox.Show("No file was found loaded in the RAM", mainForm.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                USBGeckoWrapper.usbgecko.Unfreeze()
                Exit Sub
            End If
            ' The form is disabled only after the check passes, so the early exit above leaves it
            ' enabled.
            Me.Enabled = False
            mainForm.ramLocation = start - &H10

            ReDim size(3)
            Array.Copy(check, 4, size, 0, 4)
            Array.Reverse(size)
            dataSize = BitConverter.ToInt32(size, 0)

            If Not mainForm.CloseCurrent() Then
                USBGeckoWrapper.usbgecko.Unfreeze()
                Me.Enabled = True
                Exit Sub
            End If

            ' Same big-endian size decoding as in OpenCourseButton_Click. The read ends exactly
            ' size bytes after the payload start.
            ending = start + CUInt(dataSize)

            filedata = USBGeckoWrapper.usbgecko.ReadMemory(start, ending)
            mainForm.curFileData = filedata

            If filedata Is Nothing Then
                MessageBox.Show("Data could not be loaded.", mainForm.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                USBGeckoWrapper.usbgecko.Unfreeze()
                Me.Enabled = True
                Exit Sub
            End If

            Try
                mainForm.curFileData = filedata
                mainForm.data = SZS.LoadFile(filedata, mainForm.curFileInfo, mainForm)
                mainForm.isRam = True
                mainForm.fileHasChanged = True
                mainForm.ImportNetsafePatchToolStripMenuItem.Enabled = True
                mainForm.LoadTree()
            Catch ex As Exception
                MsgBox("Input file error" & vbCr & ex.Message, MsgBoxStyle.Critical)
                USBGeckoWrapper.usbgecko.Unfreeze()
                Me.Enabled = True
                Exit Sub
            End Try

            USBGeckoWrapper.usbgecko.Unfreeze()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
            ' Unfreeze is wrapped in its own Try so that a second device error cannot escape.
            ' Me.Enabled below still runs.
            Try : USBGeckoWrapper.usbgecko.Unfreeze() : Catch : End Try
        End Try
        Me.Enabled = True
    End Sub

End Class
