<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMain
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
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CloseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ImportNetsafePatchToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ServerPatchesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.USBGeckoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ModelGeneratorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EditVerticesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MinimapPositioningToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TreeView1 = New System.Windows.Forms.TreeView
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.ToolsToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(484, 24)
        Me.MenuStrip1.TabIndex = 0
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenToolStripMenuItem, Me.SaveToolStripMenuItem, Me.SaveAsToolStripMenuItem, Me.CloseToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        Me.OpenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.OpenToolStripMenuItem.Text = "&Open..."
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.SaveToolStripMenuItem.Text = "&Save"
        '
        'SaveAsToolStripMenuItem
        '
        Me.SaveAsToolStripMenuItem.Name = "SaveAsToolStripMenuItem"
        Me.SaveAsToolStripMenuItem.Text = "Save &As..."
        '
        'CloseToolStripMenuItem
        '
        Me.CloseToolStripMenuItem.Name = "CloseToolStripMenuItem"
        Me.CloseToolStripMenuItem.Text = "&Close"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Text = "E&xit"
        '
        'ToolsToolStripMenuItem
        '
        Me.ToolsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ImportNetsafePatchToolStripMenuItem, Me.ServerPatchesToolStripMenuItem, Me.USBGeckoToolStripMenuItem, Me.ModelGeneratorToolStripMenuItem, Me.EditVerticesToolStripMenuItem, Me.MinimapPositioningToolStripMenuItem})
        Me.ToolsToolStripMenuItem.Name = "ToolsToolStripMenuItem"
        Me.ToolsToolStripMenuItem.Text = "&Tools"
        '
        'ImportNetsafePatchToolStripMenuItem
        '
        Me.ImportNetsafePatchToolStripMenuItem.Enabled = False
        Me.ImportNetsafePatchToolStripMenuItem.Name = "ImportNetsafePatchToolStripMenuItem"
        Me.ImportNetsafePatchToolStripMenuItem.Text = "&Import Netsafe Patch..."
        '
        'ServerPatchesToolStripMenuItem
        '
        Me.ServerPatchesToolStripMenuItem.Name = "ServerPatchesToolStripMenuItem"
        Me.ServerPatchesToolStripMenuItem.Text = "Server &patches..."
        '
        'USBGeckoToolStripMenuItem
        '
        Me.USBGeckoToolStripMenuItem.Name = "USBGeckoToolStripMenuItem"
        Me.USBGeckoToolStripMenuItem.Text = "&USB Gecko..."
        '
        'ModelGeneratorToolStripMenuItem
        '
        Me.ModelGeneratorToolStripMenuItem.Enabled = False
        Me.ModelGeneratorToolStripMenuItem.Name = "ModelGeneratorToolStripMenuItem"
        Me.ModelGeneratorToolStripMenuItem.Text = "&Model generator..."
        '
        'EditVerticesToolStripMenuItem
        '
        Me.EditVerticesToolStripMenuItem.Name = "EditVerticesToolStripMenuItem"
        Me.EditVerticesToolStripMenuItem.Text = "&Edit vertices..."
        '
        'MinimapPositioningToolStripMenuItem
        '
        Me.MinimapPositioningToolStripMenuItem.Name = "MinimapPositioningToolStripMenuItem"
        Me.MinimapPositioningToolStripMenuItem.Text = "Mini&map positioning..."
        '
        'TreeView1
        '
        Me.TreeView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView1.Location = New System.Drawing.Point(0, 24)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.Size = New System.Drawing.Size(484, 337)
        Me.TreeView1.TabIndex = 1
        '
        'FormMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(484, 361)
        Me.Controls.Add(Me.TreeView1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "FormMain"
        Me.Text = "TorribexBridaRia"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveAsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CloseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportNetsafePatchToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ServerPatchesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents USBGeckoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ModelGeneratorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditVerticesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MinimapPositioningToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView

End Class
