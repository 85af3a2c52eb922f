<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormModelGenerator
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormModelGenerator))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.LayersListBox = New System.Windows.Forms.ListBox
        Me.IndiciesLabel = New System.Windows.Forms.Label
        Me.VerticiesLabel = New System.Windows.Forms.Label
        Me.AddButton = New System.Windows.Forms.Button
        Me.RemoveButton = New System.Windows.Forms.Button
        Me.ProgressProgressBar = New System.Windows.Forms.ProgressBar
        Me.CancelJobButton = New System.Windows.Forms.Button
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.minx = New System.Windows.Forms.NumericUpDown
        Me.maxx = New System.Windows.Forms.NumericUpDown
        Me.Label5 = New System.Windows.Forms.Label
        Me.miny = New System.Windows.Forms.NumericUpDown
        Me.maxy = New System.Windows.Forms.NumericUpDown
        Me.Label6 = New System.Windows.Forms.Label
        Me.minz = New System.Windows.Forms.NumericUpDown
        Me.maxz = New System.Windows.Forms.NumericUpDown
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.CullingGroupBox = New System.Windows.Forms.GroupBox
        Me.CullAntiClockwiseRadioButton = New System.Windows.Forms.RadioButton
        Me.CullClockwiseRadioButton = New System.Windows.Forms.RadioButton
        Me.CullNoneRadioButton = New System.Windows.Forms.RadioButton
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.minx, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.maxx, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.miny, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.maxy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.minz, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.maxz, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CullingGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'OK_Button
        '
        resources.ApplyResources(Me.OK_Button, "OK_Button")
        Me.OK_Button.Name = "OK_Button"
        '
        'Cancel_Button
        '
        resources.ApplyResources(Me.Cancel_Button, "Cancel_Button")
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Name = "Cancel_Button"
        '
        'LayersListBox
        '
        resources.ApplyResources(Me.LayersListBox, "LayersListBox")
        Me.LayersListBox.FormattingEnabled = True
        Me.LayersListBox.Name = "LayersListBox"
        '
        'IndiciesLabel
        '
        resources.ApplyResources(Me.IndiciesLabel, "IndiciesLabel")
        Me.IndiciesLabel.Name = "IndiciesLabel"
        '
        'VerticiesLabel
        '
        resources.ApplyResources(Me.VerticiesLabel, "VerticiesLabel")
        Me.VerticiesLabel.Name = "VerticiesLabel"
        '
        'AddButton
        '
        resources.ApplyResources(Me.AddButton, "AddButton")
        Me.AddButton.Name = "AddButton"
        Me.AddButton.UseVisualStyleBackColor = True
        '
        'RemoveButton
        '
        resources.ApplyResources(Me.RemoveButton, "RemoveButton")
        Me.RemoveButton.Name = "RemoveButton"
        Me.RemoveButton.UseVisualStyleBackColor = True
        '
        'ProgressProgressBar
        '
        resources.ApplyResources(Me.ProgressProgressBar, "ProgressProgressBar")
        Me.ProgressProgressBar.ForeColor = System.Drawing.Color.Green
        Me.ProgressProgressBar.Name = "ProgressProgressBar"
        Me.ProgressProgressBar.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        '
        'CancelJobButton
        '
        resources.ApplyResources(Me.CancelJobButton, "CancelJobButton")
        Me.CancelJobButton.Name = "CancelJobButton"
        Me.CancelJobButton.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label2, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label3, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label4, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.minx, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.maxx, 2, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label5, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.miny, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.maxy, 2, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label6, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.minz, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.maxz, 2, 3)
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
        'minx
        '
        Me.minx.DecimalPlaces = 4
        resources.ApplyResources(Me.minx, "minx")
        Me.minx.Maximum = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.minx.Minimum = New Decimal(New Integer() {276447231, 23283, 0, -2147483648})
        Me.minx.Name = "minx"
        '
        'maxx
        '
        Me.maxx.DecimalPlaces = 4
        resources.ApplyResources(Me.maxx, "maxx")
        Me.maxx.Maximum = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.maxx.Minimum = New Decimal(New Integer() {276447231, 23283, 0, -2147483648})
        Me.maxx.Name = "maxx"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'miny
        '
        Me.miny.DecimalPlaces = 4
        resources.ApplyResources(Me.miny, "miny")
        Me.miny.Maximum = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.miny.Minimum = New Decimal(New Integer() {276447231, 23283, 0, -2147483648})
        Me.miny.Name = "miny"
        '
        'maxy
        '
        Me.maxy.DecimalPlaces = 4
        resources.ApplyResources(Me.maxy, "maxy")
        Me.maxy.Maximum = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.maxy.Minimum = New Decimal(New Integer() {276447231, 23283, 0, -2147483648})
        Me.maxy.Name = "maxy"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'minz
        '
        Me.minz.DecimalPlaces = 4
        resources.ApplyResources(Me.minz, "minz")
        Me.minz.Maximum = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.minz.Minimum = New Decimal(New Integer() {276447231, 23283, 0, -2147483648})
        Me.minz.Name = "minz"
        '
        'maxz
        '
        Me.maxz.DecimalPlaces = 4
        resources.ApplyResources(Me.maxz, "maxz")
        Me.maxz.Maximum = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.maxz.Minimum = New Decimal(New Integer() {276447231, 23283, 0, -2147483648})
        Me.maxz.Name = "maxz"
        '
        'CheckBox1
        '
        resources.ApplyResources(Me.CheckBox1, "CheckBox1")
        Me.CheckBox1.Checked = True
        Me.CheckBox1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'CullingGroupBox
        '
        resources.ApplyResources(Me.CullingGroupBox, "CullingGroupBox")
        Me.CullingGroupBox.Controls.Add(Me.CullAntiClockwiseRadioButton)
        Me.CullingGroupBox.Controls.Add(Me.CullClockwiseRadioButton)
        Me.CullingGroupBox.Controls.Add(Me.CullNoneRadioButton)
        Me.CullingGroupBox.Name = "CullingGroupBox"
        Me.CullingGroupBox.TabStop = False
        '
        'CullAntiClockwiseRadioButton
        '
        resources.ApplyResources(Me.CullAntiClockwiseRadioButton, "CullAntiClockwiseRadioButton")
        Me.CullAntiClockwiseRadioButton.Name = "CullAntiClockwiseRadioButton"
        Me.CullAntiClockwiseRadioButton.UseVisualStyleBackColor = True
        '
        'CullClockwiseRadioButton
        '
        resources.ApplyResources(Me.CullClockwiseRadioButton, "CullClockwiseRadioButton")
        Me.CullClockwiseRadioButton.Name = "CullClockwiseRadioButton"
        Me.CullClockwiseRadioButton.UseVisualStyleBackColor = True
        '
        'CullNoneRadioButton
        '
        resources.ApplyResources(Me.CullNoneRadioButton, "CullNoneRadioButton")
        Me.CullNoneRadioButton.Checked = True
        Me.CullNoneRadioButton.Name = "CullNoneRadioButton"
        Me.CullNoneRadioButton.TabStop = True
        Me.CullNoneRadioButton.UseVisualStyleBackColor = True
        '
        'FormModelGenerator
        '
        Me.AcceptButton = Me.OK_Button
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.CullingGroupBox)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.ProgressProgressBar)
        Me.Controls.Add(Me.CancelJobButton)
        Me.Controls.Add(Me.RemoveButton)
        Me.Controls.Add(Me.AddButton)
        Me.Controls.Add(Me.VerticiesLabel)
        Me.Controls.Add(Me.IndiciesLabel)
        Me.Controls.Add(Me.LayersListBox)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormModelGenerator"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        CType(Me.minx, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.maxx, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.miny, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.maxy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.minz, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.maxz, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CullingGroupBox.ResumeLayout(False)
        Me.CullingGroupBox.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents LayersListBox As System.Windows.Forms.ListBox
    Friend WithEvents IndiciesLabel As System.Windows.Forms.Label
    Friend WithEvents VerticiesLabel As System.Windows.Forms.Label
    Friend WithEvents AddButton As System.Windows.Forms.Button
    Friend WithEvents RemoveButton As System.Windows.Forms.Button
    Friend WithEvents ProgressProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents CancelJobButton As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents minx As System.Windows.Forms.NumericUpDown
    Friend WithEvents maxx As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents miny As System.Windows.Forms.NumericUpDown
    Friend WithEvents maxy As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents minz As System.Windows.Forms.NumericUpDown
    Friend WithEvents maxz As System.Windows.Forms.NumericUpDown
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents CullingGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents CullAntiClockwiseRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents CullClockwiseRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents CullNoneRadioButton As System.Windows.Forms.RadioButton

End Class
