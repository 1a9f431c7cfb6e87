<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormBrowser
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.BookmarksMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddBookmarkMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.UsersMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddUserMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.WebsiteBlockerMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddWebsiteBlockerMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProgramBlockerMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddProgramBlockerMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.WindowAutoCloseMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddWindowAutoCloseMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.UndockMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BookmarksMenu, Me.UsersMenu, Me.WebsiteBlockerMenu, Me.ProgramBlockerMenu, Me.WindowAutoCloseMenu, Me.UndockMenu})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(800, 24)
        Me.MenuStrip1.TabIndex = 0
        '
        'BookmarksMenu
        '
        Me.BookmarksMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddBookmarkMenu})
        Me.BookmarksMenu.Name = "BookmarksMenu"
        Me.BookmarksMenu.Tag = "SELECT id, bookmark_name FROM Bookmark ORDER BY id"
        Me.BookmarksMenu.Text = "Bookmarks"
        '
        'AddBookmarkMenu
        '
        Me.AddBookmarkMenu.Name = "AddBookmarkMenu"
        Me.AddBookmarkMenu.Text = "Add Bookmark"
        '
        'UsersMenu
        '
        Me.UsersMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddUserMenu})
        Me.UsersMenu.Name = "UsersMenu"
        Me.UsersMenu.Tag = "SELECT id, username FROM User ORDER BY id"
        Me.UsersMenu.Text = "Users"
        '
        'AddUserMenu
        '
        Me.AddUserMenu.Name = "AddUserMenu"
        Me.AddUserMenu.Text = "Add"
        '
        'WebsiteBlockerMenu
        '
        Me.WebsiteBlockerMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddWebsiteBlockerMenu})
        Me.WebsiteBlockerMenu.Name = "WebsiteBlockerMenu"
        Me.WebsiteBlockerMenu.Tag = "SELECT id, block_url FROM WebsiteBlocker ORDER BY id"
        Me.WebsiteBlockerMenu.Text = "Website Blocker"
        '
        'AddWebsiteBlockerMenu
        '
        Me.AddWebsiteBlockerMenu.Name = "AddWebsiteBlockerMenu"
        Me.AddWebsiteBlockerMenu.Text = "Add"
        '
        'ProgramBlockerMenu
        '
        Me.ProgramBlockerMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddProgramBlockerMenu})
        Me.ProgramBlockerMenu.Name = "ProgramBlockerMenu"
        Me.ProgramBlockerMenu.Tag = "SELECT id, block_exe FROM ProgramBlocker ORDER BY id"
        Me.ProgramBlockerMenu.Text = "Program Blocker"
        '
        'AddProgramBlockerMenu
        '
        Me.AddProgramBlockerMenu.Name = "AddProgramBlockerMenu"
        Me.AddProgramBlockerMenu.Text = "Add"
        '
        'WindowAutoCloseMenu
        '
        Me.WindowAutoCloseMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddWindowAutoCloseMenu})
        Me.WindowAutoCloseMenu.Name = "WindowAutoCloseMenu"
        Me.WindowAutoCloseMenu.Tag = "SELECT id, block_window FROM windowAutoClose ORDER BY id"
        Me.WindowAutoCloseMenu.Text = "Window Auto Close"
        '
        'AddWindowAutoCloseMenu
        '
        Me.AddWindowAutoCloseMenu.Name = "AddWindowAutoCloseMenu"
        Me.AddWindowAutoCloseMenu.Text = "Add"
        '
        'UndockMenu
        '
        Me.UndockMenu.Name = "UndockMenu"
        Me.UndockMenu.Text = "Undock"
        '
        'TabControl1
        '
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 24)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Size = New System.Drawing.Size(800, 526)
        Me.TabControl1.TabIndex = 1
        '
        'FormBrowser
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 550)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "FormBrowser"
        Me.Text = "CalbeNex"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents BookmarksMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddBookmarkMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UsersMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddUserMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WebsiteBlockerMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddWebsiteBlockerMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProgramBlockerMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddProgramBlockerMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WindowAutoCloseMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddWindowAutoCloseMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UndockMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
End Class
