' A dialog that turns one image file into a model layer and checks it against index and vertex
' byte budgets. AddButton_Click builds a layer from a bitmap and the chosen cull mode, reporting
' progress through ProgressChange, then takes the layer's cost from IndexSpace and VertexSpace.
' RemoveButton_Click gives that cost back, and UpdateUI refreshes the list, the size labels and
' the buttons after each change. The caller sets IndexSpace, VertexSpace, IndexSize and vMin/vMax
' before showing the form. The bounds in the min/max boxes are kept in shared fields between
' openings.
Imports Microsoft.DirectX
Imports Microsoft.DirectX.Direct3D
Imports System.Runtime.CompilerServices

Public Class FormModelGenerator

    ''' <summary>
    ''' Holds the layers in the same order as LayersListBox, so a list index also indexes
    ''' model.Layers.
    ''' </summary>
    Public model As New ModelGenerator.GeneratedModel
    ''' <summary>
    ''' Shared, so bounds saved when one instance closes are restored when the next one loads.
    ''' </summary>
    Public Shared cMin As Vector3 = Vector3.Empty
    Public Shared cMax As Vector3 = Vector3.Empty
    Private cancel As Boolean = False
    ''' <summary>
    ''' Remaining byte budget: each layer's cost is subtracted, so a negative value means the budget
    ''' is exceeded.
    ''' </summary>
    Public IndexSpace As Integer
    Public VertexSpace As Integer
    Public IndexSize As Integer
    ''' <summary>
    ''' Bounds copied into the min/max boxes while CheckBox1 is checked.
    ''' </summary>
    Public vMin As Microsoft.DirectX.Vector3
    Public vMax As Microsoft.DirectX.Vector3

    ''' <summary>
    ''' Unit suffixes that FormatSize picks by how many times it divided by 1024.
    ''' </summary>
    Private Shared sizes() As String = New String() {"b", "kb", "mb", "gb", "tb"}

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub ProgressChange(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs)
        ProgressProgressBar.Value = e.ProgressPercentage
        ' Pumps messages during the layer build so a CancelJobButton click can set cancel mid-job.
        System.Windows.Forms.Application.DoEvents()
        ' Hands the cancel flag back to the build through the sender, cast as CancelEventArgs.
        DirectCast(sender, System.ComponentModel.CancelEventArgs).Cancel = cancel
    End Sub

    Private Sub CancelJobButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CancelJobButton.Click
        If MsgBox(Localization.GetString("SureCancel"), MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then
            cancel = True
        End If
    End Sub

    Private Sub AddButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AddButton.Click

        Dim imageDialog As New OpenFileDialog
        imageDialog.Filter = "Images (bmp, png, gif)|*.bmp; *.png; *.gif|All Files|*.*"

        If imageDialog.ShowDialog = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If

        Dim image As Bitmap
        Try
            image = CType(Bitmap.FromFile(imageDialog.FileName), Bitmap)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
            Exit Sub
        End Try

        ' Clears any cancel left over from an earlier job before the new build starts.
        cancel = False

        ' Only the job-cancel button stays usable while the build runs; UpdateUI restores the
        ' rest.
        AddButton.Enabled = False
        RemoveButton.Enabled = False
        Cancel_Button.Enabled = False
        OK_Button.Enabled = False
        CancelJobButton.Enabled = True

        Dim cullMode As Cull

        If CullNoneRadioButton.Checked Then
            cullMode = Cull.None
        ElseIf CullClockwiseRadioButton.Checked Then
            cullMode = Cull.Clockwise
        Else
            cullMode = Cull.CounterClockwise
        End If

        ' The layer is built from the bitmap here, calling ProgressChange as it goes.
        Dim layer As New ModelGenerator.GeneratedModelLayer(image, AddressOf ProgressChange, cullMode)

        ' A cancelled build throws the layer away without changing the model or the budgets.
        If cancel Then
            image.Dispose()
            Me.UpdateUI()
            Exit Sub
        End If

        image.Dispose()

        model.Layers.Add(layer)

        Dim newIndexSpace As Integer = IndexSpaceOf(layer)

        ' Each exported point costs 12 bytes, e.g. 100 points take 1200 bytes.
        Dim newVertexSpace As Integer = (layer.ExportPoints.Count * 12)

        IndexSpace = IndexSpace - newIndexSpace
        VertexSpace = VertexSpace - newVertexSpace

        UpdateUI()

    End Sub

    ''' <summary>The index space a layer takes, which Add takes away and Remove gives back.</summary>
    Private Function IndexSpaceOf(ByVal layer As ModelGenerator.GeneratedModelLayer) As Integer
        Dim newIndexSpace As Integer = 0

        Dim strip As List(Of Integer)
        For Each strip In layer.ExportIndicies
            ' Each index list costs 3 plus its count times IndexSize, e.g. 10 indices at size 2
            ' give 23 bytes.
            newIndexSpace += 3 + (strip.Count * IndexSize)
        Next
        Return newIndexSpace
    End Function

    Public Shared Function FormatSize(ByVal size As Integer) As String

        Dim counter As Integer = 0

        Dim value As Decimal = size

        ' Scales in either sign, e.g. 3000 becomes 2.9296875 after one division and prints as
        ' "2.93kb". Exactly 1024 is not divided and stays "1024b".
        While value > 1024 Or value < -1024
            value /= 1024
            counter += 1
        End While

        Return value.ToString("###0.###") & sizes(counter)

    End Function

    Public Sub UpdateUI()

        Dim counter As Integer = 0

        For Each layer As ModelGenerator.GeneratedModelLayer In model.Layers
            ' Reuses list entries by position, rewriting one only when its text differs, and
            ' appends entries for new layers.
            If LayersListBox.Items.Count > counter Then
                If CStr(LayersListBox.Items(counter)) <> layer.ToString Then
                    LayersListBox.Items(counter) = layer.ToString
                End If
            Else
                LayersListBox.Items.Add(layer.ToString)
            End If
            counter += 1
        Next

        IndiciesLabel.Text = Localization.GetString("SFIndex") & " " & FormatSize(IndexSpace)
        VerticiesLabel.Text = Localization.GetString("SFVertex") & " " & FormatSize(VertexSpace)

        CancelJobButton.Enabled = False
        Cancel_Button.Enabled = True
        RemoveButton.Enabled = LayersListBox.SelectedIndex <> -1

        ' Only one layer at a time: Add is blocked once the list has an entry. OK needs both
        ' budgets to be zero or above.
        If LayersListBox.Items.Count > 0 Then
            AddButton.Enabled = False
            OK_Button.Enabled = IndexSpace >= 0 And VertexSpace >= 0
        Else
            AddButton.Enabled = True
            OK_Button.Enabled = False
        End If

    End Sub

    Private Sub LayersListBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LayersListBox.SelectedIndexChanged
        UpdateUI()
    End Sub

    Private Sub FormModelGenerator_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        cMin.X = CSng(minx.Value)
        cMin.Y = CSng(miny.Value)
        cMin.Z = CSng(minz.Value)
        cMax.X = CSng(maxx.Value)
        cMax.Y = CSng(maxy.Value)
        cMax.Z = CSng(maxz.Value)
    End Sub

    Private Sub FormModelGenerator_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Restores saved bounds only once some have been stored. Unchecking CheckBox1 keeps them
        ' from being overwritten by vMin/vMax.
        If cMin.Equals(Vector3.Empty) = False Then
            minx.Value = CDec(cMin.X)
            miny.Value = CDec(cMin.Y)
            minz.Value = CDec(cMin.Z)
            maxx.Value = CDec(cMax.X)
            maxy.Value = CDec(cMax.Y)
            maxz.Value = CDec(cMax.Z)
            CheckBox1.Checked = False
        End If
        Me.UpdateUI()
    End Sub

    Private Sub RemoveButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RemoveButton.Click

        ' The layer's space is given back as AddButton_Click counted it.
        Dim layer As ModelGenerator.GeneratedModelLayer = model.Layers(LayersListBox.SelectedIndex)
        ' Reads the layer before removal so its cost can be returned.
        IndexSpace += IndexSpaceOf(layer)
        VertexSpace += layer.ExportPoints.Count * 12

        ' The model entry goes first; removing the list item changes SelectedIndex, so the reverse
        ' order would remove the wrong layer.
        model.Layers.RemoveAt(LayersListBox.SelectedIndex)
        LayersListBox.Items.RemoveAt(LayersListBox.SelectedIndex)

        UpdateUI()

    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        ' When checked, the boxes show vMin/vMax and manual entry is disabled. When unchecked, the
        ' values are kept and become editable.
        TableLayoutPanel2.Enabled = CheckBox1.Checked = False
        If CheckBox1.Checked Then
            minx.Value = CDec(vMin.X)
            miny.Value = CDec(vMin.Y)
            minz.Value = CDec(vMin.Z)
            maxx.Value = CDec(vMax.X)
            maxy.Value = CDec(vMax.Y)
            maxz.Value = CDec(vMax.Z)
        End If
    End Sub
End Class
