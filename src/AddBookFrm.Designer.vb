<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AddBookFrm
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
    'DO NOT modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AddBookFrm))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.FileMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.ImportMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.OutlookMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.ImportHelpMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.WindMailMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.WindMailImportHelpMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.CloseMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.ItemMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.AddMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.EditMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.DeleteMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.NameLst = New System.Windows.Forms.ListBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.AddressLst = New System.Windows.Forms.ListBox
        Me.AddressTxt = New System.Windows.Forms.TextBox
        Me.NameSortLst = New System.Windows.Forms.ListBox
        Me.AddressSortLst = New System.Windows.Forms.ListBox
        Me.STartNewCmd = New System.Windows.Forms.Button
        Me.CancelCmd = New System.Windows.Forms.Button
        Me.MenuStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileMenu, Me.ItemMenu})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(438, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileMenu
        '
        Me.FileMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ImportMenu, Me.CloseMenu})
        Me.FileMenu.Name = "FileMenu"
        Me.FileMenu.Size = New System.Drawing.Size(37, 20)
        Me.FileMenu.Text = "&File"
        '
        'ImportMenu
        '
        Me.ImportMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OutlookMenu, Me.ImportHelpMenu, Me.ToolStripSeparator1, Me.WindMailMenu, Me.WindMailImportHelpMenu})
        Me.ImportMenu.Name = "ImportMenu"
        Me.ImportMenu.Size = New System.Drawing.Size(110, 22)
        Me.ImportMenu.Text = "&Import"
        '
        'OutlookMenu
        '
        Me.OutlookMenu.Name = "OutlookMenu"
        Me.OutlookMenu.Size = New System.Drawing.Size(233, 22)
        Me.OutlookMenu.Text = "&Outlook Express Txt File"
        '
        'ImportHelpMenu
        '
        Me.ImportHelpMenu.Name = "ImportHelpMenu"
        Me.ImportHelpMenu.Size = New System.Drawing.Size(233, 22)
        Me.ImportHelpMenu.Text = "Import &Help"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(230, 6)
        '
        'WindMailMenu
        '
        Me.WindMailMenu.Name = "WindMailMenu"
        Me.WindMailMenu.Size = New System.Drawing.Size(233, 22)
        Me.WindMailMenu.Text = "&Import Windows Mail CSV File"
        '
        'WindMailImportHelpMenu
        '
        Me.WindMailImportHelpMenu.Name = "WindMailImportHelpMenu"
        Me.WindMailImportHelpMenu.Size = New System.Drawing.Size(233, 22)
        Me.WindMailImportHelpMenu.Text = "&Windows Mail Import Help"
        '
        'CloseMenu
        '
        Me.CloseMenu.Name = "CloseMenu"
        Me.CloseMenu.Size = New System.Drawing.Size(110, 22)
        Me.CloseMenu.Text = "&Close"
        '
        'ItemMenu
        '
        Me.ItemMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddMenu, Me.EditMenu, Me.DeleteMenu})
        Me.ItemMenu.Name = "ItemMenu"
        Me.ItemMenu.Size = New System.Drawing.Size(43, 20)
        Me.ItemMenu.Text = "&Item"
        '
        'AddMenu
        '
        Me.AddMenu.Name = "AddMenu"
        Me.AddMenu.Size = New System.Drawing.Size(181, 22)
        Me.AddMenu.Text = "&Add Address"
        '
        'EditMenu
        '
        Me.EditMenu.Name = "EditMenu"
        Me.EditMenu.Size = New System.Drawing.Size(181, 22)
        Me.EditMenu.Text = "&Edit Selected Item"
        '
        'DeleteMenu
        '
        Me.DeleteMenu.Name = "DeleteMenu"
        Me.DeleteMenu.Size = New System.Drawing.Size(181, 22)
        Me.DeleteMenu.Text = "&Delete Selected Item"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.NameLst)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 35)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(136, 145)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Name"
        '
        'NameLst
        '
        Me.NameLst.FormattingEnabled = True
        Me.NameLst.Location = New System.Drawing.Point(9, 23)
        Me.NameLst.Name = "NameLst"
        Me.NameLst.Size = New System.Drawing.Size(112, 108)
        Me.NameLst.TabIndex = 0
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.AddressLst)
        Me.GroupBox2.Controls.Add(Me.AddressTxt)
        Me.GroupBox2.Location = New System.Drawing.Point(177, 35)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(249, 145)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Address"
        '
        'AddressLst
        '
        Me.AddressLst.FormattingEnabled = True
        Me.AddressLst.Location = New System.Drawing.Point(145, 90)
        Me.AddressLst.Name = "AddressLst"
        Me.AddressLst.Size = New System.Drawing.Size(84, 30)
        Me.AddressLst.TabIndex = 1
        Me.AddressLst.Visible = False
        '
        'AddressTxt
        '
        Me.AddressTxt.Location = New System.Drawing.Point(13, 25)
        Me.AddressTxt.Name = "AddressTxt"
        Me.AddressTxt.Size = New System.Drawing.Size(217, 20)
        Me.AddressTxt.TabIndex = 1
        '
        'NameSortLst
        '
        Me.NameSortLst.FormattingEnabled = True
        Me.NameSortLst.Location = New System.Drawing.Point(12, 189)
        Me.NameSortLst.Name = "NameSortLst"
        Me.NameSortLst.Size = New System.Drawing.Size(32, 17)
        Me.NameSortLst.Sorted = True
        Me.NameSortLst.TabIndex = 3
        Me.NameSortLst.Visible = False
        '
        'AddressSortLst
        '
        Me.AddressSortLst.FormattingEnabled = True
        Me.AddressSortLst.Location = New System.Drawing.Point(64, 192)
        Me.AddressSortLst.Name = "AddressSortLst"
        Me.AddressSortLst.Size = New System.Drawing.Size(55, 30)
        Me.AddressSortLst.TabIndex = 4
        Me.AddressSortLst.Visible = False
        '
        'STartNewCmd
        '
        Me.STartNewCmd.Location = New System.Drawing.Point(231, 199)
        Me.STartNewCmd.Name = "STartNewCmd"
        Me.STartNewCmd.Size = New System.Drawing.Size(105, 23)
        Me.STartNewCmd.TabIndex = 3
        Me.STartNewCmd.Text = "Create New E-Mail "
        Me.STartNewCmd.UseVisualStyleBackColor = True
        '
        'CancelCmd
        '
        Me.CancelCmd.Location = New System.Drawing.Point(351, 199)
        Me.CancelCmd.Name = "CancelCmd"
        Me.CancelCmd.Size = New System.Drawing.Size(75, 23)
        Me.CancelCmd.TabIndex = 4
        Me.CancelCmd.Text = "Close"
        Me.CancelCmd.UseVisualStyleBackColor = True
        '
        'AddBookFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(438, 238)
        Me.Controls.Add(Me.CancelCmd)
        Me.Controls.Add(Me.STartNewCmd)
        Me.Controls.Add(Me.AddressSortLst)
        Me.Controls.Add(Me.NameSortLst)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AddBookFrm"
        Me.Text = "BelvaRo Address Book"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OutlookMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportHelpMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CloseMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ItemMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents NameLst As System.Windows.Forms.ListBox
    Friend WithEvents AddressLst As System.Windows.Forms.ListBox
    Friend WithEvents AddressTxt As System.Windows.Forms.TextBox
    Friend WithEvents NameSortLst As System.Windows.Forms.ListBox
    Friend WithEvents AddressSortLst As System.Windows.Forms.ListBox
    Friend WithEvents STartNewCmd As System.Windows.Forms.Button
    Friend WithEvents CancelCmd As System.Windows.Forms.Button
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents WindMailMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WindMailImportHelpMenu As System.Windows.Forms.ToolStripMenuItem
End Class
