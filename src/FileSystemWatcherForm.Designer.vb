<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FileSystemWatcherForm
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
      Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FileSystemWatcherForm))
      Me.DataGridView1 = New System.Windows.Forms.DataGridView
      Me.FilterTextBox = New System.Windows.Forms.TextBox
      Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
      Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
      Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
      Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
      Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
      Me.ClearToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
      Me.ViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
      Me.ChangedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
      Me.CreatedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
      Me.DeletedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
      Me.RenamedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
      Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
      Me.PauseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
      Me.ToolsMenuItem = New System.Windows.Forms.ToolStripMenuItem
      Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
      Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
      Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer
      Me.CreateAddInToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
      CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.MenuStrip1.SuspendLayout()
      Me.ToolStripContainer1.ContentPanel.SuspendLayout()
      Me.ToolStripContainer1.TopToolStripPanel.SuspendLayout()
      Me.ToolStripContainer1.SuspendLayout()
      Me.SuspendLayout()
      '
      'DataGridView1
      '
      Me.DataGridView1.AllowUserToAddRows = False
      Me.DataGridView1.AllowUserToOrderColumns = True
      Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
      Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
      Me.DataGridView1.Location = New System.Drawing.Point(0, 20)
      Me.DataGridView1.Name = "DataGridView1"
      Me.DataGridView1.Size = New System.Drawing.Size(651, 254)
      Me.DataGridView1.TabIndex = 0
      '
      'FilterTextBox
      '
      Me.FilterTextBox.Dock = System.Windows.Forms.DockStyle.Top
      Me.FilterTextBox.Location = New System.Drawing.Point(0, 0)
      Me.FilterTextBox.Name = "FilterTextBox"
      Me.FilterTextBox.Size = New System.Drawing.Size(651, 20)
      Me.FilterTextBox.TabIndex = 1
      '
      'MenuStrip1
      '
      Me.MenuStrip1.Dock = System.Windows.Forms.DockStyle.None
      Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.EditToolStripMenuItem, Me.ViewToolStripMenuItem, Me.ToolsMenuItem, Me.HelpToolStripMenuItem})
      Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
      Me.MenuStrip1.Name = "MenuStrip1"
      Me.MenuStrip1.Size = New System.Drawing.Size(651, 24)
      Me.MenuStrip1.TabIndex = 2
      Me.MenuStrip1.Text = "MenuStrip1"
      '
      'FileToolStripMenuItem
      '
      Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenToolStripMenuItem, Me.ExitToolStripMenuItem})
      Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
      Me.FileToolStripMenuItem.Size = New System.Drawing.Size(35, 20)
      Me.FileToolStripMenuItem.Text = "File"
      '
      'OpenToolStripMenuItem
      '
      Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
      Me.OpenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
      Me.OpenToolStripMenuItem.Size = New System.Drawing.Size(150, 22)
      Me.OpenToolStripMenuItem.Text = "Explore"
      '
      'ExitToolStripMenuItem
      '
      Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
      Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(150, 22)
      Me.ExitToolStripMenuItem.Text = "E&xit"
      '
      'EditToolStripMenuItem
      '
      Me.EditToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ClearToolStripMenuItem})
      Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
      Me.EditToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
      Me.EditToolStripMenuItem.Text = "Edit"
      '
      'ClearToolStripMenuItem
      '
      Me.ClearToolStripMenuItem.Name = "ClearToolStripMenuItem"
      Me.ClearToolStripMenuItem.Size = New System.Drawing.Size(99, 22)
      Me.ClearToolStripMenuItem.Text = "Clear"
      '
      'ViewToolStripMenuItem
      '
      Me.ViewToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ChangedToolStripMenuItem, Me.CreatedToolStripMenuItem, Me.DeletedToolStripMenuItem, Me.RenamedToolStripMenuItem, Me.ToolStripMenuItem1, Me.PauseToolStripMenuItem})
      Me.ViewToolStripMenuItem.Name = "ViewToolStripMenuItem"
      Me.ViewToolStripMenuItem.Size = New System.Drawing.Size(41, 20)
      Me.ViewToolStripMenuItem.Text = "View"
      '
      'ChangedToolStripMenuItem
      '
      Me.ChangedToolStripMenuItem.Name = "ChangedToolStripMenuItem"
      Me.ChangedToolStripMenuItem.Size = New System.Drawing.Size(119, 22)
      Me.ChangedToolStripMenuItem.Text = "Changed"
      '
      'CreatedToolStripMenuItem
      '
      Me.CreatedToolStripMenuItem.Name = "CreatedToolStripMenuItem"
      Me.CreatedToolStripMenuItem.Size = New System.Drawing.Size(119, 22)
      Me.CreatedToolStripMenuItem.Text = "Created"
      '
      'DeletedToolStripMenuItem
      '
      Me.DeletedToolStripMenuItem.Name = "DeletedToolStripMenuItem"
      Me.DeletedToolStripMenuItem.Size = New System.Drawing.Size(119, 22)
      Me.DeletedToolStripMenuItem.Text = "Deleted"
      '
      'RenamedToolStripMenuItem
      '
      Me.RenamedToolStripMenuItem.Name = "RenamedToolStripMenuItem"
      Me.RenamedToolStripMenuItem.Size = New System.Drawing.Size(119, 22)
      Me.RenamedToolStripMenuItem.Text = "Renamed"
      '
      'ToolStripMenuItem1
      '
      Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
      Me.ToolStripMenuItem1.Size = New System.Drawing.Size(116, 6)
      '
      'PauseToolStripMenuItem
      '
      Me.PauseToolStripMenuItem.Name = "PauseToolStripMenuItem"
      Me.PauseToolStripMenuItem.Size = New System.Drawing.Size(119, 22)
      Me.PauseToolStripMenuItem.Text = "Pause"
      '
      'ToolsMenuItem
      '
      Me.ToolsMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CreateAddInToolStripMenuItem})
      Me.ToolsMenuItem.Name = "ToolsMenuItem"
      Me.ToolsMenuItem.Size = New System.Drawing.Size(44, 20)
      Me.ToolsMenuItem.Text = "Tools"
      '
      'HelpToolStripMenuItem
      '
      Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutToolStripMenuItem})
      Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
      Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(40, 20)
      Me.HelpToolStripMenuItem.Text = "Help"
      '
      'AboutToolStripMenuItem
      '
      Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
      Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(103, 22)
      Me.AboutToolStripMenuItem.Text = "About"
      '
      'ToolStripContainer1
      '
      Me.ToolStripContainer1.ContentPanel.AutoScroll = True
      Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.DataGridView1)
      Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.FilterTextBox)
      Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(651, 274)
      Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
      Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
      Me.ToolStripContainer1.Name = "ToolStripContainer1"
      Me.ToolStripContainer1.Size = New System.Drawing.Size(651, 298)
      Me.ToolStripContainer1.TabIndex = 3
      Me.ToolStripContainer1.Text = "ToolStripContainer1"
      '
      'ToolStripContainer1.TopToolStripPanel
      '
      Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.MenuStrip1)
      '
      'CreateAddInToolStripMenuItem
      '
      Me.CreateAddInToolStripMenuItem.Name = "CreateAddInToolStripMenuItem"
      Me.CreateAddInToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
      Me.CreateAddInToolStripMenuItem.Text = "Create Add-In"
      '
      'FileSystemWatcherForm
      '
      Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
      Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
      Me.ClientSize = New System.Drawing.Size(651, 298)
      Me.Controls.Add(Me.ToolStripContainer1)
      Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
      Me.MainMenuStrip = Me.MenuStrip1
      Me.Name = "FileSystemWatcherForm"
      Me.Text = "File System Watcher"
      CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
      Me.MenuStrip1.ResumeLayout(False)
      Me.MenuStrip1.PerformLayout()
      Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
      Me.ToolStripContainer1.ContentPanel.PerformLayout()
      Me.ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
      Me.ToolStripContainer1.TopToolStripPanel.PerformLayout()
      Me.ToolStripContainer1.ResumeLayout(False)
      Me.ToolStripContainer1.PerformLayout()
      Me.ResumeLayout(False)

   End Sub
   Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
   Friend WithEvents FilterTextBox As System.Windows.Forms.TextBox
   Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
   Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
   Friend WithEvents OpenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
   Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
   Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
   Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
   Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
   Friend WithEvents ViewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
   Friend WithEvents ChangedToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
   Friend WithEvents CreatedToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
   Friend WithEvents DeletedToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
   Friend WithEvents RenamedToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
   Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
   Friend WithEvents PauseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
   Friend WithEvents EditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
   Friend WithEvents ClearToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
   Friend WithEvents ToolsMenuItem As System.Windows.Forms.ToolStripMenuItem
   Friend WithEvents CreateAddInToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
