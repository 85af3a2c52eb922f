<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormPosLDRU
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.RUxNumericUpDown = New System.Windows.Forms.NumericUpDown
        Me.LDLabel = New System.Windows.Forms.Label
        Me.LDxNumericUpDown = New System.Windows.Forms.NumericUpDown
        Me.RULabel = New System.Windows.Forms.Label
        Me.LDzNumericUpDown = New System.Windows.Forms.NumericUpDown
        Me.RUzNumericUpDown = New System.Windows.Forms.NumericUpDown
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.RUxNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LDxNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LDzNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RUzNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(218, 69)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.RUxNumericUpDown, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.LDLabel, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.LDxNumericUpDown, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.RULabel, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.LDzNumericUpDown, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.RUzNumericUpDown, 2, 1)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(13, 13)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(348, 50)
        Me.TableLayoutPanel2.TabIndex = 1
        '
        'RUxNumericUpDown
        '
        Me.RUxNumericUpDown.DecimalPlaces = 2
        Me.RUxNumericUpDown.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RUxNumericUpDown.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.RUxNumericUpDown.Location = New System.Drawing.Point(68, 29)
        Me.RUxNumericUpDown.Maximum = New Decimal(New Integer() {100000000, 0, 0, 0})
        Me.RUxNumericUpDown.Minimum = New Decimal(New Integer() {100000000, 0, 0, -2147483648})
        Me.RUxNumericUpDown.Name = "RUxNumericUpDown"
        Me.RUxNumericUpDown.Size = New System.Drawing.Size(135, 20)
        Me.RUxNumericUpDown.TabIndex = 5
        '
        'LDLabel
        '
        Me.LDLabel.AutoSize = True
        Me.LDLabel.BackColor = System.Drawing.Color.Transparent
        Me.LDLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LDLabel.Location = New System.Drawing.Point(3, 0)
        Me.LDLabel.Name = "LDLabel"
        Me.LDLabel.Size = New System.Drawing.Size(59, 26)
        Me.LDLabel.TabIndex = 0
        Me.LDLabel.Text = "Left Down:"
        Me.LDLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LDxNumericUpDown
        '
        Me.LDxNumericUpDown.DecimalPlaces = 2
        Me.LDxNumericUpDown.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LDxNumericUpDown.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.LDxNumericUpDown.Location = New System.Drawing.Point(68, 3)
        Me.LDxNumericUpDown.Maximum = New Decimal(New Integer() {100000000, 0, 0, 0})
        Me.LDxNumericUpDown.Minimum = New Decimal(New Integer() {100000000, 0, 0, -2147483648})
        Me.LDxNumericUpDown.Name = "LDxNumericUpDown"
        Me.LDxNumericUpDown.Size = New System.Drawing.Size(135, 20)
        Me.LDxNumericUpDown.TabIndex = 2
        '
        'RULabel
        '
        Me.RULabel.AutoSize = True
        Me.RULabel.BackColor = System.Drawing.Color.Transparent
        Me.RULabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RULabel.Location = New System.Drawing.Point(3, 26)
        Me.RULabel.Name = "RULabel"
        Me.RULabel.Size = New System.Drawing.Size(59, 26)
        Me.RULabel.TabIndex = 1
        Me.RULabel.Text = "Right Up:"
        Me.RULabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LDzNumericUpDown
        '
        Me.LDzNumericUpDown.DecimalPlaces = 2
        Me.LDzNumericUpDown.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LDzNumericUpDown.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.LDzNumericUpDown.Location = New System.Drawing.Point(209, 3)
        Me.LDzNumericUpDown.Maximum = New Decimal(New Integer() {100000000, 0, 0, 0})
        Me.LDzNumericUpDown.Minimum = New Decimal(New Integer() {100000000, 0, 0, -2147483648})
        Me.LDzNumericUpDown.Name = "LDzNumericUpDown"
        Me.LDzNumericUpDown.Size = New System.Drawing.Size(136, 20)
        Me.LDzNumericUpDown.TabIndex = 4
        '
        'RUzNumericUpDown
        '
        Me.RUzNumericUpDown.DecimalPlaces = 2
        Me.RUzNumericUpDown.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RUzNumericUpDown.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.RUzNumericUpDown.Location = New System.Drawing.Point(209, 29)
        Me.RUzNumericUpDown.Maximum = New Decimal(New Integer() {100000000, 0, 0, 0})
        Me.RUzNumericUpDown.Minimum = New Decimal(New Integer() {100000000, 0, 0, -2147483648})
        Me.RUzNumericUpDown.Name = "RUzNumericUpDown"
        Me.RUzNumericUpDown.Size = New System.Drawing.Size(136, 20)
        Me.RUzNumericUpDown.TabIndex = 7
        '
        'FormPosLDRU
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(376, 110)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormPosLDRU"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Minimap Positioning"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        CType(Me.RUxNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LDxNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LDzNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RUzNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents RULabel As System.Windows.Forms.Label
    Friend WithEvents LDLabel As System.Windows.Forms.Label
    Friend WithEvents RUxNumericUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents LDxNumericUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents LDzNumericUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents RUzNumericUpDown As System.Windows.Forms.NumericUpDown

End Class
