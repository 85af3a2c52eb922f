''' <summary>
''' A dialog that tallies the 16-bit flag word of each triangle record in the kcl data and shows one
''' grid row per distinct value, with its type, variant, share and hex code. The constructor reads
''' those flags and three big-endian floats, then assigns Values, whose setter rebuilds the grid. An
''' edit runs from CellBeginEdit, which records the old value, through CellEndEdit, which computes
''' the new one, to UpdateValues. UpdateValues is posted with BeginInvoke, replaces every matching
''' flag and reassigns Values. The X, Y and Z spinners write their floats into kcl.data only once
''' the form exists.
''' </summary>
Public Class FormTerrainAnalysis
    Dim kcl As SZSData
    Sub New(ByVal kcl As SZSData)
        ' Required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        ' Under Mono the Type cell's first edit would create the form's binding context, which
        ' rebinds the grid and ends that edit empty; the grid gets it now.
        TerrainDataGridView.BindingContext = BindingContext
        For Each typeName As String In SZSXml.kcltypes.Values
            TypeColumn.Items.Add(typeName)
        Next
        Dim b() As Byte = kcl.fullData
        ' pTrigs comes from the header, while the end bound pOctree comes from the first word of
        ' data, and both are used as offsets into fullData.
        Dim pTrigs As Integer = BitEndian.BigSInt32(kcl.header, 8)
        Dim pOctree As Integer = BitEndian.BigSInt32(kcl.data, 0)
        Dim flags As List(Of UInt16) = New List(Of UInt16)
        ' Records are 16 bytes, with the flag at byte 14 of each; the scan starts at the second
        ' record. With pTrigs=&H100 and pOctree=&H140, i takes &H10, &H20 and &H30, so three flags
        ' are read at &H11E, &H12E and &H13E.
        Dim i As Integer = &H10
        While i + pTrigs < pOctree
            flags.Add(BitEndian.BigUInt16(b, pTrigs + i + 14))
            i += &H10
        End While
        ' Setting these raises ValueChanged, but Created is still False here, so the handlers
        ' write nothing back.
        Me.xNumericUpDown.Value = BitEndian.BigFloat(b, &H14)
        Me.yNumericUpDown.Value = BitEndian.BigFloat(b, &H18)
        Me.zNumericUpDown.Value = BitEndian.BigFloat(b, &H1C)
        Values = flags
        Me.kcl = kcl
    End Sub

    Private _Values As List(Of UInt16)

    Public Property Values() As List(Of UInt16)
        Get
            Return _Values
        End Get
        Set(ByVal value As List(Of UInt16))
            _Values = value
            ' Counts each distinct flag. Existing rows are then overwritten in order, new ones are
            ' appended and leftovers are trimmed, so an empty list leaves an empty grid.
            Dim byValue As Dictionary(Of UInt16, Integer) = New Dictionary(Of UInt16, Integer)
            For Each item As UInt16 In Values
                If byValue.ContainsKey(item) Then
                    byValue(item) += 1
                Else
                    byValue.Add(item, 1)
                End If
            Next
            Dim index As Integer = 0
            For Each kvp As KeyValuePair(Of UInt16, Integer) In byValue
                If index < TerrainDataGridView.Rows.Count Then
                    ' Only the low five bits pick the type; the variant lookup gets the whole
                    ' value.
                    TerrainDataGridView.Rows(index).Cells(0).Value = SZSXml.GetKclType(CUShort(kvp.Key And &H1F))
                    TerrainDataGridView.Rows(index).Cells(1).Value = SZSXml.GetKclVariant(kvp.Key)
                    ' The share is the count over the total, so 3 of 12 triangles shows "25.0%".
                    TerrainDataGridView.Rows(index).Cells(2).Value = (kvp.Value / _Values.Count * 100).ToString("##0.0") + "%"
                    TerrainDataGridView.Rows(index).Cells(3).Value = kvp.Key.ToString("X4")
                Else
                    TerrainDataGridView.Rows.Add(New Object() {SZSXml.GetKclType(CUShort(kvp.Key And &H1F)), SZSXml.GetKclVariant(kvp.Key), (kvp.Value / _Values.Count * 100).ToString("##0.0") + "%", kvp.Key.ToString("X4")})
                End If
                index += 1
            Next
            While index < TerrainDataGridView.Rows.Count
                TerrainDataGridView.Rows.RemoveAt(index)
            End While
        End Set
    End Property

    Private Sub PaintGradient(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim myBrush As New System.Drawing.Drawing2D.LinearGradientBrush( _
        New Point(0, Height), New Point(0, 0), Color.White, Color.FromArgb(192, 255, 192))
        e.Graphics.FillRectangle(myBrush, e.ClipRectangle)
        myBrush.Dispose()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private oldValue As UInt16

    Private newValue As UInt16

    Private Sub TerrainDataGridView_CellBeginEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles TerrainDataGridView.CellBeginEdit
        Dim Row As DataGridViewRow = TerrainDataGridView.Rows(e.RowIndex)
        ' Whichever cell is edited, the old value comes from the row's hex column.
        oldValue = UInt16.Parse(Row.Cells(3).Value.ToString(), Globalization.NumberStyles.HexNumber)
    End Sub

    Private Sub TerrainDataGridView_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles TerrainDataGridView.CellEndEdit
        Dim Row As DataGridViewRow = TerrainDataGridView.Rows(e.RowIndex)
        Select Case (e.ColumnIndex)
            Case 0
                ' A type edit keeps the upper 11 bits and replaces the low five; for example, old
                ' &H0123 with type value 5 gives &H0120 + 5 = &H0125.
                newValue = CType((SZSXml.GetKclTypeValue(Row.Cells(0).Value.ToString()) + (oldValue And &HFFE0)), UInt16)
            Case 1
                newValue = SZSXml.GetKclVariantValue(CUShort(oldValue And &H1F), Row.Cells(1).Value.ToString())
            Case 3
                newValue = UInt16.Parse(Row.Cells(3).Value.ToString(), Globalization.NumberStyles.HexNumber)
        End Select
        ' Deferring the rebuild keeps rows from being rewritten or removed while the grid is still
        ' ending this edit.
        TerrainDataGridView.BeginInvoke(New System.Threading.ThreadStart(AddressOf UpdateValues))
    End Sub

    Private Sub UpdateValues()
        Dim l As List(Of UInt16) = Values
        ' The guard matters because, with equal values, the loop would never end. IndexOf finds
        ' one match per pass, so the loop repeats until none remain.
        If newValue <> oldValue Then
            While l.IndexOf(oldValue) <> -1
                l(l.IndexOf(oldValue)) = newValue
            End While
        End If
        ' Reassigning reruns the setter. If the new value already existed, its count merges into a
        ' single row.
        Values = l
    End Sub

    Private Sub TerrainDataGridView_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles TerrainDataGridView.CellValidating
        Dim parsed As UInt16
        Select Case (e.ColumnIndex)
            Case 3
                Dim s As String = e.FormattedValue.ToString()
                ' A failed parse cancels validation, so the hex cell stays in edit mode until it
                ' holds a valid hexadecimal UInt16.
                If Not UInt16.TryParse(s, Globalization.NumberStyles.HexNumber, Globalization.CultureInfo.InvariantCulture, parsed) Then
                    e.Cancel = True
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Handling DataError, even with an empty body, stops the grid from showing its default error
    ''' dialog.
    ''' </summary>
    Private Sub TerrainDataGridView_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles TerrainDataGridView.DataError

    End Sub


    Private Sub xNumericUpDown_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles xNumericUpDown.ValueChanged
        If Me.Created Then
            ' Converts the value to a Single and copies its big-endian bytes into kcl.data at
            ' offset 8, with Y at 12 and Z at 16.
            BitEndian.BigGetByte(Convert.ToSingle(xNumericUpDown.Value)).CopyTo(kcl.data, 8)
        End If
    End Sub

    Private Sub yNumericUpDown_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles yNumericUpDown.ValueChanged
        If Me.Created Then
            BitEndian.BigGetByte(Convert.ToSingle(yNumericUpDown.Value)).CopyTo(kcl.data, 12)
        End If
    End Sub

    Private Sub zNumericUpDown_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles zNumericUpDown.ValueChanged
        If Me.Created Then
            BitEndian.BigGetByte(Convert.ToSingle(zNumericUpDown.Value)).CopyTo(kcl.data, 16)
        End If
    End Sub
End Class
