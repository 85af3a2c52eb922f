<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormEditVerticiesDialog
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormEditVerticiesDialog))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.XXNumericUpDown = New System.Windows.Forms.NumericUpDown
        Me.YXNumericUpDown = New System.Windows.Forms.NumericUpDown
        Me.ZXNumericUpDown = New System.Windows.Forms.NumericUpDown
        Me.WXNumericUpDown = New System.Windows.Forms.NumericUpDown
        Me.XYNumericUpDown = New System.Windows.Forms.NumericUpDown
        Me.XZNumericUpDown = New System.Windows.Forms.NumericUpDown
        Me.XWNumericUpDown = New System.Windows.Forms.NumericUpDown
        Me.YWNumericUpDown = New System.Windows.Forms.NumericUpDown
        Me.ZWNumericUpDown = New System.Windows.Forms.NumericUpDown
        Me.WWNumericUpDown = New System.Windows.Forms.NumericUpDown
        Me.WZNumericUpDown = New System.Windows.Forms.NumericUpDown
        Me.WYNumericUpDown = New System.Windows.Forms.NumericUpDown
        Me.ZYNumericUpDown = New System.Windows.Forms.NumericUpDown
        Me.YYNumericUpDown = New System.Windows.Forms.NumericUpDown
        Me.YZNumericUpDown = New System.Windows.Forms.NumericUpDown
        Me.ZZNumericUpDown = New System.Windows.Forms.NumericUpDown
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.XXNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.YXNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ZXNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WXNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XYNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XZNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XWNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.YWNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ZWNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WWNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WZNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WYNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ZYNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.YYNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.YZNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ZZNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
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
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label2, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label3, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label4, 4, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label5, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label6, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label7, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Label8, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.XXNumericUpDown, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.YXNumericUpDown, 2, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.ZXNumericUpDown, 3, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.WXNumericUpDown, 4, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.XYNumericUpDown, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.XZNumericUpDown, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.XWNumericUpDown, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.YWNumericUpDown, 2, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.ZWNumericUpDown, 3, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.WWNumericUpDown, 4, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.WZNumericUpDown, 4, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.WYNumericUpDown, 4, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.ZYNumericUpDown, 3, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.YYNumericUpDown, 2, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.YZNumericUpDown, 2, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.ZZNumericUpDown, 3, 3)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'XXNumericUpDown
        '
        Me.XXNumericUpDown.DecimalPlaces = 2
        Me.XXNumericUpDown.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        resources.ApplyResources(Me.XXNumericUpDown, "XXNumericUpDown")
        Me.XXNumericUpDown.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.XXNumericUpDown.Minimum = New Decimal(New Integer() {99999999, 0, 0, -2147483648})
        Me.XXNumericUpDown.Name = "XXNumericUpDown"
        Me.XXNumericUpDown.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'YXNumericUpDown
        '
        Me.YXNumericUpDown.DecimalPlaces = 2
        Me.YXNumericUpDown.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        resources.ApplyResources(Me.YXNumericUpDown, "YXNumericUpDown")
        Me.YXNumericUpDown.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.YXNumericUpDown.Minimum = New Decimal(New Integer() {99999999, 0, 0, -2147483648})
        Me.YXNumericUpDown.Name = "YXNumericUpDown"
        '
        'ZXNumericUpDown
        '
        Me.ZXNumericUpDown.DecimalPlaces = 2
        Me.ZXNumericUpDown.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        resources.ApplyResources(Me.ZXNumericUpDown, "ZXNumericUpDown")
        Me.ZXNumericUpDown.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.ZXNumericUpDown.Minimum = New Decimal(New Integer() {99999999, 0, 0, -2147483648})
        Me.ZXNumericUpDown.Name = "ZXNumericUpDown"
        '
        'WXNumericUpDown
        '
        Me.WXNumericUpDown.DecimalPlaces = 2
        Me.WXNumericUpDown.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        resources.ApplyResources(Me.WXNumericUpDown, "WXNumericUpDown")
        Me.WXNumericUpDown.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.WXNumericUpDown.Minimum = New Decimal(New Integer() {99999999, 0, 0, -2147483648})
        Me.WXNumericUpDown.Name = "WXNumericUpDown"
        '
        'XYNumericUpDown
        '
        Me.XYNumericUpDown.DecimalPlaces = 2
        Me.XYNumericUpDown.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        resources.ApplyResources(Me.XYNumericUpDown, "XYNumericUpDown")
        Me.XYNumericUpDown.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.XYNumericUpDown.Minimum = New Decimal(New Integer() {99999999, 0, 0, -2147483648})
        Me.XYNumericUpDown.Name = "XYNumericUpDown"
        '
        'XZNumericUpDown
        '
        Me.XZNumericUpDown.DecimalPlaces = 2
        Me.XZNumericUpDown.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        resources.ApplyResources(Me.XZNumericUpDown, "XZNumericUpDown")
        Me.XZNumericUpDown.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.XZNumericUpDown.Minimum = New Decimal(New Integer() {99999999, 0, 0, -2147483648})
        Me.XZNumericUpDown.Name = "XZNumericUpDown"
        '
        'XWNumericUpDown
        '
        Me.XWNumericUpDown.DecimalPlaces = 2
        Me.XWNumericUpDown.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        resources.ApplyResources(Me.XWNumericUpDown, "XWNumericUpDown")
        Me.XWNumericUpDown.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.XWNumericUpDown.Minimum = New Decimal(New Integer() {99999999, 0, 0, -2147483648})
        Me.XWNumericUpDown.Name = "XWNumericUpDown"
        '
        'YWNumericUpDown
        '
        Me.YWNumericUpDown.DecimalPlaces = 2
        Me.YWNumericUpDown.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        resources.ApplyResources(Me.YWNumericUpDown, "YWNumericUpDown")
        Me.YWNumericUpDown.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.YWNumericUpDown.Minimum = New Decimal(New Integer() {99999999, 0, 0, -2147483648})
        Me.YWNumericUpDown.Name = "YWNumericUpDown"
        '
        'ZWNumericUpDown
        '
        Me.ZWNumericUpDown.DecimalPlaces = 2
        Me.ZWNumericUpDown.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        resources.ApplyResources(Me.ZWNumericUpDown, "ZWNumericUpDown")
        Me.ZWNumericUpDown.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.ZWNumericUpDown.Minimum = New Decimal(New Integer() {99999999, 0, 0, -2147483648})
        Me.ZWNumericUpDown.Name = "ZWNumericUpDown"
        '
        'WWNumericUpDown
        '
        Me.WWNumericUpDown.DecimalPlaces = 2
        Me.WWNumericUpDown.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        resources.ApplyResources(Me.WWNumericUpDown, "WWNumericUpDown")
        Me.WWNumericUpDown.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.WWNumericUpDown.Minimum = New Decimal(New Integer() {99999999, 0, 0, -2147483648})
        Me.WWNumericUpDown.Name = "WWNumericUpDown"
        Me.WWNumericUpDown.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'WZNumericUpDown
        '
        Me.WZNumericUpDown.DecimalPlaces = 2
        Me.WZNumericUpDown.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        resources.ApplyResources(Me.WZNumericUpDown, "WZNumericUpDown")
        Me.WZNumericUpDown.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.WZNumericUpDown.Minimum = New Decimal(New Integer() {99999999, 0, 0, -2147483648})
        Me.WZNumericUpDown.Name = "WZNumericUpDown"
        '
        'WYNumericUpDown
        '
        Me.WYNumericUpDown.DecimalPlaces = 2
        Me.WYNumericUpDown.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        resources.ApplyResources(Me.WYNumericUpDown, "WYNumericUpDown")
        Me.WYNumericUpDown.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.WYNumericUpDown.Minimum = New Decimal(New Integer() {99999999, 0, 0, -2147483648})
        Me.WYNumericUpDown.Name = "WYNumericUpDown"
        '
        'ZYNumericUpDown
        '
        Me.ZYNumericUpDown.DecimalPlaces = 2
        Me.ZYNumericUpDown.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        resources.ApplyResources(Me.ZYNumericUpDown, "ZYNumericUpDown")
        Me.ZYNumericUpDown.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.ZYNumericUpDown.Minimum = New Decimal(New Integer() {99999999, 0, 0, -2147483648})
        Me.ZYNumericUpDown.Name = "ZYNumericUpDown"
        '
        'YYNumericUpDown
        '
        Me.YYNumericUpDown.DecimalPlaces = 2
        Me.YYNumericUpDown.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        resources.ApplyResources(Me.YYNumericUpDown, "YYNumericUpDown")
        Me.YYNumericUpDown.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.YYNumericUpDown.Minimum = New Decimal(New Integer() {99999999, 0, 0, -2147483648})
        Me.YYNumericUpDown.Name = "YYNumericUpDown"
        Me.YYNumericUpDown.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'YZNumericUpDown
        '
        Me.YZNumericUpDown.DecimalPlaces = 2
        Me.YZNumericUpDown.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        resources.ApplyResources(Me.YZNumericUpDown, "YZNumericUpDown")
        Me.YZNumericUpDown.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.YZNumericUpDown.Minimum = New Decimal(New Integer() {99999999, 0, 0, -2147483648})
        Me.YZNumericUpDown.Name = "YZNumericUpDown"
        '
        'ZZNumericUpDown
        '
        Me.ZZNumericUpDown.DecimalPlaces = 2
        Me.ZZNumericUpDown.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        resources.ApplyResources(Me.ZZNumericUpDown, "ZZNumericUpDown")
        Me.ZZNumericUpDown.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.ZZNumericUpDown.Minimum = New Decimal(New Integer() {99999999, 0, 0, -2147483648})
        Me.ZZNumericUpDown.Name = "ZZNumericUpDown"
        Me.ZZNumericUpDown.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'FormEditVerticiesDialog
        '
        Me.AcceptButton = Me.OK_Button
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormEditVerticiesDialog"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        CType(Me.XXNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.YXNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ZXNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WXNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XYNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XZNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XWNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.YWNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ZWNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WWNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WZNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WYNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ZYNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.YYNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.YZNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ZZNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents XXNumericUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents YXNumericUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents ZXNumericUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents WXNumericUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents XYNumericUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents XZNumericUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents XWNumericUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents YWNumericUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents ZWNumericUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents WWNumericUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents WZNumericUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents WYNumericUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents ZYNumericUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents YYNumericUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents YZNumericUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents ZZNumericUpDown As System.Windows.Forms.NumericUpDown

End Class
