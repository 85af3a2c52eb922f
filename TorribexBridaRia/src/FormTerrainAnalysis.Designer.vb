<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormTerrainAnalysis
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormTerrainAnalysis))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.TerrainDataGridView = New System.Windows.Forms.DataGridView()
        Me.TypeColumn = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.VariantColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PercentageColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HexValueColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lbLabel = New System.Windows.Forms.Label()
        Me.xLabel = New System.Windows.Forms.Label()
        Me.xNumericUpDown = New System.Windows.Forms.NumericUpDown()
        Me.yLabel = New System.Windows.Forms.Label()
        Me.yNumericUpDown = New System.Windows.Forms.NumericUpDown()
        Me.zLabel = New System.Windows.Forms.Label()
        Me.zNumericUpDown = New System.Windows.Forms.NumericUpDown()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.TerrainDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.xNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.yNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.zNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'OK_Button
        '
        resources.ApplyResources(Me.OK_Button, "OK_Button")
        Me.OK_Button.BackColor = System.Drawing.SystemColors.Control
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.UseVisualStyleBackColor = True
        '
        'Cancel_Button
        '
        resources.ApplyResources(Me.Cancel_Button, "Cancel_Button")
        Me.Cancel_Button.BackColor = System.Drawing.SystemColors.Control
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.UseVisualStyleBackColor = True
        '
        'TerrainDataGridView
        '
        Me.TerrainDataGridView.AllowUserToAddRows = False
        Me.TerrainDataGridView.AllowUserToDeleteRows = False
        Me.TerrainDataGridView.AllowUserToOrderColumns = True
        Me.TerrainDataGridView.AllowUserToResizeColumns = False
        Me.TerrainDataGridView.AllowUserToResizeRows = False
        Me.TerrainDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.TerrainDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.TypeColumn, Me.VariantColumn, Me.PercentageColumn, Me.HexValueColumn})
        resources.ApplyResources(Me.TerrainDataGridView, "TerrainDataGridView")
        Me.TerrainDataGridView.MultiSelect = False
        Me.TerrainDataGridView.Name = "TerrainDataGridView"
        Me.TerrainDataGridView.RowHeadersVisible = False
        Me.TerrainDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        '
        'TypeColumn
        '
        Me.TypeColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        resources.ApplyResources(Me.TypeColumn, "TypeColumn")
        Me.TypeColumn.Name = "TypeColumn"
        Me.TypeColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.TypeColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'VariantColumn
        '
        Me.VariantColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        resources.ApplyResources(Me.VariantColumn, "VariantColumn")
        Me.VariantColumn.Name = "VariantColumn"
        '
        'PercentageColumn
        '
        Me.PercentageColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        resources.ApplyResources(Me.PercentageColumn, "PercentageColumn")
        Me.PercentageColumn.Name = "PercentageColumn"
        Me.PercentageColumn.ReadOnly = True
        '
        'HexValueColumn
        '
        Me.HexValueColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        resources.ApplyResources(Me.HexValueColumn, "HexValueColumn")
        Me.HexValueColumn.Name = "HexValueColumn"
        '
        'lbLabel
        '
        resources.ApplyResources(Me.lbLabel, "lbLabel")
        Me.lbLabel.BackColor = System.Drawing.Color.Transparent
        Me.lbLabel.Name = "lbLabel"
        '
        'xLabel
        '
        resources.ApplyResources(Me.xLabel, "xLabel")
        Me.xLabel.BackColor = System.Drawing.Color.Transparent
        Me.xLabel.Name = "xLabel"
        '
        'xNumericUpDown
        '
        Me.xNumericUpDown.DecimalPlaces = 3
        resources.ApplyResources(Me.xNumericUpDown, "xNumericUpDown")
        Me.xNumericUpDown.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.xNumericUpDown.Minimum = New Decimal(New Integer() {1000000, 0, 0, -2147483648})
        Me.xNumericUpDown.Name = "xNumericUpDown"
        '
        'yLabel
        '
        resources.ApplyResources(Me.yLabel, "yLabel")
        Me.yLabel.BackColor = System.Drawing.Color.Transparent
        Me.yLabel.Name = "yLabel"
        '
        'yNumericUpDown
        '
        Me.yNumericUpDown.DecimalPlaces = 3
        resources.ApplyResources(Me.yNumericUpDown, "yNumericUpDown")
        Me.yNumericUpDown.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.yNumericUpDown.Minimum = New Decimal(New Integer() {1000000, 0, 0, -2147483648})
        Me.yNumericUpDown.Name = "yNumericUpDown"
        '
        'zLabel
        '
        resources.ApplyResources(Me.zLabel, "zLabel")
        Me.zLabel.BackColor = System.Drawing.Color.Transparent
        Me.zLabel.Name = "zLabel"
        '
        'zNumericUpDown
        '
        Me.zNumericUpDown.DecimalPlaces = 3
        resources.ApplyResources(Me.zNumericUpDown, "zNumericUpDown")
        Me.zNumericUpDown.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.zNumericUpDown.Minimum = New Decimal(New Integer() {1000000, 0, 0, -2147483648})
        Me.zNumericUpDown.Name = "zNumericUpDown"
        '
        'FormTerrainAnalysis
        '
        Me.AcceptButton = Me.OK_Button
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.Controls.Add(Me.zNumericUpDown)
        Me.Controls.Add(Me.zLabel)
        Me.Controls.Add(Me.yNumericUpDown)
        Me.Controls.Add(Me.yLabel)
        Me.Controls.Add(Me.xNumericUpDown)
        Me.Controls.Add(Me.xLabel)
        Me.Controls.Add(Me.lbLabel)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.TerrainDataGridView)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormTerrainAnalysis"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.TerrainDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.xNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.yNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.zNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents TerrainDataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents TypeColumn As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents VariantColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PercentageColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HexValueColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lbLabel As Label
    Friend WithEvents xLabel As Label
    Friend WithEvents xNumericUpDown As NumericUpDown
    Friend WithEvents yLabel As Label
    Friend WithEvents yNumericUpDown As NumericUpDown
    Friend WithEvents zLabel As Label
    Friend WithEvents zNumericUpDown As NumericUpDown
End Class
