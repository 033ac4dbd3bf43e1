Partial Class BoatersMailFrm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BoatersMailFrm))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.LogMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.SendTxtFileMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveEmailMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.MacroMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintScreenMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolBarMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.MailMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewMailMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditOutMailMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.SendMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ForwardMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReplyMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.CreateNtsMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditNtsMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.SearchMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.AddressBookMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.DeleteMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.SignatureMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetupMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.PortsMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.TncMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.AgwMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.AgwCmdMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConnectMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.DisconnectMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.MheardMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.BbsMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.FormMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewFormMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenFormMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.QuickStartMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ResponceTxt = New System.Windows.Forms.RichTextBox()
        Me.ReadTxt = New System.Windows.Forms.RichTextBox()
        Me.MailHoldTxt = New System.Windows.Forms.RichTextBox()
        Me.AttRichTxt = New System.Windows.Forms.RichTextBox()
        Me.Toolbar1 = New System.Windows.Forms.ToolStrip()
        Me.TLCREATE = New System.Windows.Forms.ToolStripButton()
        Me.TLSAVE = New System.Windows.Forms.ToolStripButton()
        Me.TLSEARCH = New System.Windows.Forms.ToolStripButton()
        Me.TLADDB = New System.Windows.Forms.ToolStripButton()
        Me.TLREPLY = New System.Windows.Forms.ToolStripButton()
        Me.TLFORWARD = New System.Windows.Forms.ToolStripButton()
        Me.TLSEND = New System.Windows.Forms.ToolStripButton()
        Me.TLDELETE = New System.Windows.Forms.ToolStripButton()
        Me.TLKILL = New System.Windows.Forms.ToolStripButton()
        Me.TLMOVE = New System.Windows.Forms.ToolStripButton()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TermTxt = New System.Windows.Forms.TextBox()
        Me.SendTxt = New System.Windows.Forms.TextBox()
        Me.SCScom1 = New System.IO.Ports.SerialPort(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.MoveRad = New System.Windows.Forms.RadioButton()
        Me.TrashDirRad = New System.Windows.Forms.RadioButton()
        Me.SentDirRad = New System.Windows.Forms.RadioButton()
        Me.OutBoxDirRad = New System.Windows.Forms.RadioButton()
        Me.InBoxDirRad = New System.Windows.Forms.RadioButton()
        Me.PacketTextTxt = New System.Windows.Forms.TextBox()
        Me.AgwpePort1 = New AgwpePort.AgwpePort(Me.components)
        Me.AgwBeaconTimer = New System.Windows.Forms.Timer(Me.components)
        Me.MonitorTxt = New System.Windows.Forms.TextBox()
        Me.Data1 = New System.Windows.Forms.DataGridView()
        Me.MenuStrip1.SuspendLayout()
        Me.Toolbar1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.Data1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileMenu, Me.ViewMenu, Me.MailMenu, Me.SetupMenu, Me.PortsMenu, Me.AgwCmdMenu, Me.BbsMenu, Me.FormMenu, Me.ImageMenu, Me.HelpMenu})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Padding = New System.Windows.Forms.Padding(8, 2, 0, 2)
        Me.MenuStrip1.Size = New System.Drawing.Size(799, 28)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileMenu
        '
        Me.FileMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LogMenu, Me.SendTxtFileMenu, Me.SaveEmailMenu, Me.MacroMenu, Me.PrintScreenMenu, Me.ExitMenu})
        Me.FileMenu.Name = "FileMenu"
        Me.FileMenu.Size = New System.Drawing.Size(44, 24)
        Me.FileMenu.Text = "&File"
        '
        'LogMenu
        '
        Me.LogMenu.Name = "LogMenu"
        Me.LogMenu.Size = New System.Drawing.Size(198, 24)
        Me.LogMenu.Text = "Save &Log File"
        '
        'SendTxtFileMenu
        '
        Me.SendTxtFileMenu.Name = "SendTxtFileMenu"
        Me.SendTxtFileMenu.Size = New System.Drawing.Size(198, 24)
        Me.SendTxtFileMenu.Text = "S&end Text File"
        '
        'SaveEmailMenu
        '
        Me.SaveEmailMenu.Name = "SaveEmailMenu"
        Me.SaveEmailMenu.Size = New System.Drawing.Size(198, 24)
        Me.SaveEmailMenu.Text = "&Receive Text File"
        '
        'MacroMenu
        '
        Me.MacroMenu.Name = "MacroMenu"
        Me.MacroMenu.Size = New System.Drawing.Size(198, 24)
        Me.MacroMenu.Text = "&Show Macro Form"
        '
        'PrintScreenMenu
        '
        Me.PrintScreenMenu.Name = "PrintScreenMenu"
        Me.PrintScreenMenu.Size = New System.Drawing.Size(198, 24)
        Me.PrintScreenMenu.Text = "&Print"
        '
        'ExitMenu
        '
        Me.ExitMenu.Name = "ExitMenu"
        Me.ExitMenu.Size = New System.Drawing.Size(198, 24)
        Me.ExitMenu.Text = "E&xit"
        '
        'ViewMenu
        '
        Me.ViewMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolBarMenu})
        Me.ViewMenu.Name = "ViewMenu"
        Me.ViewMenu.Size = New System.Drawing.Size(53, 24)
        Me.ViewMenu.Text = "&View"
        '
        'ToolBarMenu
        '
        Me.ToolBarMenu.Checked = True
        Me.ToolBarMenu.Name = "ToolBarMenu"
        Me.ToolBarMenu.Size = New System.Drawing.Size(130, 24)
        Me.ToolBarMenu.Text = "&Toolbar"
        '
        'MailMenu
        '
        Me.MailMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewMailMenu, Me.EditOutMailMenu, Me.SendMenu, Me.ToolStripSeparator1, Me.ForwardMenu, Me.ReplyMenu, Me.SaveMenu, Me.ToolStripSeparator5, Me.CreateNtsMenu, Me.EditNtsMenu, Me.ToolStripSeparator2, Me.SearchMenu, Me.ToolStripSeparator3, Me.AddressBookMenu, Me.ToolStripSeparator4, Me.DeleteMenu, Me.ToolStripSeparator7, Me.SignatureMenu})
        Me.MailMenu.Name = "MailMenu"
        Me.MailMenu.Size = New System.Drawing.Size(50, 24)
        Me.MailMenu.Text = "&Mail"
        '
        'NewMailMenu
        '
        Me.NewMailMenu.Name = "NewMailMenu"
        Me.NewMailMenu.Size = New System.Drawing.Size(238, 24)
        Me.NewMailMenu.Text = "&Create New Mail"
        '
        'EditOutMailMenu
        '
        Me.EditOutMailMenu.Name = "EditOutMailMenu"
        Me.EditOutMailMenu.Size = New System.Drawing.Size(238, 24)
        Me.EditOutMailMenu.Text = "&Edit Outgoing Mail"
        '
        'SendMenu
        '
        Me.SendMenu.Name = "SendMenu"
        Me.SendMenu.Size = New System.Drawing.Size(238, 24)
        Me.SendMenu.Text = "Send Receive &Mail"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(235, 6)
        '
        'ForwardMenu
        '
        Me.ForwardMenu.Name = "ForwardMenu"
        Me.ForwardMenu.Size = New System.Drawing.Size(238, 24)
        Me.ForwardMenu.Text = "&Forward"
        '
        'ReplyMenu
        '
        Me.ReplyMenu.Name = "ReplyMenu"
        Me.ReplyMenu.Size = New System.Drawing.Size(238, 24)
        Me.ReplyMenu.Text = "&Reply"
        '
        'SaveMenu
        '
        Me.SaveMenu.Name = "SaveMenu"
        Me.SaveMenu.Size = New System.Drawing.Size(238, 24)
        Me.SaveMenu.Text = "&Save"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(235, 6)
        '
        'CreateNtsMenu
        '
        Me.CreateNtsMenu.Name = "CreateNtsMenu"
        Me.CreateNtsMenu.Size = New System.Drawing.Size(238, 24)
        Me.CreateNtsMenu.Text = "&New Formated Message"
        '
        'EditNtsMenu
        '
        Me.EditNtsMenu.Name = "EditNtsMenu"
        Me.EditNtsMenu.Size = New System.Drawing.Size(238, 24)
        Me.EditNtsMenu.Text = "Edit Formated &Message"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(235, 6)
        '
        'SearchMenu
        '
        Me.SearchMenu.Name = "SearchMenu"
        Me.SearchMenu.Size = New System.Drawing.Size(238, 24)
        Me.SearchMenu.Text = "S&earch"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(235, 6)
        '
        'AddressBookMenu
        '
        Me.AddressBookMenu.Name = "AddressBookMenu"
        Me.AddressBookMenu.Size = New System.Drawing.Size(238, 24)
        Me.AddressBookMenu.Text = "Address &Book"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(235, 6)
        '
        'DeleteMenu
        '
        Me.DeleteMenu.Name = "DeleteMenu"
        Me.DeleteMenu.Size = New System.Drawing.Size(238, 24)
        Me.DeleteMenu.Text = "&Delete"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(235, 6)
        '
        'SignatureMenu
        '
        Me.SignatureMenu.Name = "SignatureMenu"
        Me.SignatureMenu.Size = New System.Drawing.Size(238, 24)
        Me.SignatureMenu.Text = "Si&gnature"
        '
        'SetupMenu
        '
        Me.SetupMenu.Name = "SetupMenu"
        Me.SetupMenu.Size = New System.Drawing.Size(59, 24)
        Me.SetupMenu.Text = "&Setup"
        '
        'PortsMenu
        '
        Me.PortsMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TncMenu, Me.AgwMenu})
        Me.PortsMenu.Name = "PortsMenu"
        Me.PortsMenu.Size = New System.Drawing.Size(54, 24)
        Me.PortsMenu.Text = "&Ports"
        '
        'TncMenu
        '
        Me.TncMenu.Name = "TncMenu"
        Me.TncMenu.Size = New System.Drawing.Size(112, 24)
        Me.TncMenu.Text = "&TNC"
        '
        'AgwMenu
        '
        Me.AgwMenu.Name = "AgwMenu"
        Me.AgwMenu.Size = New System.Drawing.Size(112, 24)
        Me.AgwMenu.Text = "&AGW"
        '
        'AgwCmdMenu
        '
        Me.AgwCmdMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConnectMenu, Me.DisconnectMenu, Me.MheardMenu})
        Me.AgwCmdMenu.Name = "AgwCmdMenu"
        Me.AgwCmdMenu.Size = New System.Drawing.Size(134, 24)
        Me.AgwCmdMenu.Text = "&AGW Commands"
        '
        'ConnectMenu
        '
        Me.ConnectMenu.Name = "ConnectMenu"
        Me.ConnectMenu.Size = New System.Drawing.Size(169, 24)
        Me.ConnectMenu.Text = "&Connect"
        '
        'DisconnectMenu
        '
        Me.DisconnectMenu.Name = "DisconnectMenu"
        Me.DisconnectMenu.Size = New System.Drawing.Size(169, 24)
        Me.DisconnectMenu.Text = "&Disconnect"
        '
        'MheardMenu
        '
        Me.MheardMenu.Name = "MheardMenu"
        Me.MheardMenu.Size = New System.Drawing.Size(169, 24)
        Me.MheardMenu.Text = "&MH Heard Lst"
        '
        'BbsMenu
        '
        Me.BbsMenu.Name = "BbsMenu"
        Me.BbsMenu.Size = New System.Drawing.Size(89, 24)
        Me.BbsMenu.Text = "BBS Setup"
        '
        'FormMenu
        '
        Me.FormMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewFormMenu, Me.OpenFormMenu})
        Me.FormMenu.Name = "FormMenu"
        Me.FormMenu.Size = New System.Drawing.Size(55, 24)
        Me.FormMenu.Text = "&Form"
        '
        'NewFormMenu
        '
        Me.NewFormMenu.Name = "NewFormMenu"
        Me.NewFormMenu.Size = New System.Drawing.Size(146, 24)
        Me.NewFormMenu.Text = "&New"
        '
        'OpenFormMenu
        '
        Me.OpenFormMenu.Name = "OpenFormMenu"
        Me.OpenFormMenu.Size = New System.Drawing.Size(146, 24)
        Me.OpenFormMenu.Text = "&Open/Edit"
        '
        'ImageMenu
        '
        Me.ImageMenu.Name = "ImageMenu"
        Me.ImageMenu.Size = New System.Drawing.Size(63, 24)
        Me.ImageMenu.Text = "&Image"
        '
        'HelpMenu
        '
        Me.HelpMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.QuickStartMenu, Me.AboutMenu})
        Me.HelpMenu.Name = "HelpMenu"
        Me.HelpMenu.Size = New System.Drawing.Size(53, 24)
        Me.HelpMenu.Text = "&Help"
        '
        'QuickStartMenu
        '
        Me.QuickStartMenu.Name = "QuickStartMenu"
        Me.QuickStartMenu.Size = New System.Drawing.Size(186, 24)
        Me.QuickStartMenu.Text = "&Quick Start Help"
        '
        'AboutMenu
        '
        Me.AboutMenu.Name = "AboutMenu"
        Me.AboutMenu.Size = New System.Drawing.Size(186, 24)
        Me.AboutMenu.Text = "&About"
        '
        'ResponceTxt
        '
        Me.ResponceTxt.Location = New System.Drawing.Point(29, 294)
        Me.ResponceTxt.Margin = New System.Windows.Forms.Padding(4)
        Me.ResponceTxt.Name = "ResponceTxt"
        Me.ResponceTxt.Size = New System.Drawing.Size(49, 42)
        Me.ResponceTxt.TabIndex = 1
        Me.ResponceTxt.Text = ""
        Me.ResponceTxt.Visible = False
        Me.ResponceTxt.WordWrap = False
        '
        'ReadTxt
        '
        Me.ReadTxt.Location = New System.Drawing.Point(431, 345)
        Me.ReadTxt.Margin = New System.Windows.Forms.Padding(4)
        Me.ReadTxt.Name = "ReadTxt"
        Me.ReadTxt.Size = New System.Drawing.Size(96, 46)
        Me.ReadTxt.TabIndex = 5
        Me.ReadTxt.Text = ""
        Me.ReadTxt.Visible = False
        Me.ReadTxt.WordWrap = False
        '
        'MailHoldTxt
        '
        Me.MailHoldTxt.Location = New System.Drawing.Point(576, 345)
        Me.MailHoldTxt.Margin = New System.Windows.Forms.Padding(4)
        Me.MailHoldTxt.Name = "MailHoldTxt"
        Me.MailHoldTxt.Size = New System.Drawing.Size(60, 38)
        Me.MailHoldTxt.TabIndex = 6
        Me.MailHoldTxt.Text = ""
        Me.MailHoldTxt.Visible = False
        Me.MailHoldTxt.WordWrap = False
        '
        'AttRichTxt
        '
        Me.AttRichTxt.Location = New System.Drawing.Point(683, 345)
        Me.AttRichTxt.Margin = New System.Windows.Forms.Padding(4)
        Me.AttRichTxt.Name = "AttRichTxt"
        Me.AttRichTxt.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.AttRichTxt.Size = New System.Drawing.Size(73, 32)
        Me.AttRichTxt.TabIndex = 7
        Me.AttRichTxt.Text = ""
        Me.AttRichTxt.Visible = False
        Me.AttRichTxt.WordWrap = False
        '
        'Toolbar1
        '
        Me.Toolbar1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.Toolbar1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TLCREATE, Me.TLSAVE, Me.TLSEARCH, Me.TLADDB, Me.TLREPLY, Me.TLFORWARD, Me.TLSEND, Me.TLDELETE, Me.TLKILL, Me.TLMOVE})
        Me.Toolbar1.Location = New System.Drawing.Point(0, 28)
        Me.Toolbar1.Name = "Toolbar1"
        Me.Toolbar1.Size = New System.Drawing.Size(799, 25)
        Me.Toolbar1.TabIndex = 8
        Me.Toolbar1.Text = "ToolStrip1"
        '
        'TLCREATE
        '
        Me.TLCREATE.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TLCREATE.Image = CType(resources.GetObject("TLCREATE.Image"), System.Drawing.Image)
        Me.TLCREATE.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TLCREATE.Name = "TLCREATE"
        Me.TLCREATE.Size = New System.Drawing.Size(23, 22)
        Me.TLCREATE.Text = "ToolStripButton1"
        Me.TLCREATE.ToolTipText = "Create New Mail"
        '
        'TLSAVE
        '
        Me.TLSAVE.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TLSAVE.Image = CType(resources.GetObject("TLSAVE.Image"), System.Drawing.Image)
        Me.TLSAVE.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TLSAVE.Name = "TLSAVE"
        Me.TLSAVE.Size = New System.Drawing.Size(23, 22)
        Me.TLSAVE.Text = "ToolStripButton1"
        Me.TLSAVE.ToolTipText = "Save E-Mail"
        '
        'TLSEARCH
        '
        Me.TLSEARCH.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TLSEARCH.Image = CType(resources.GetObject("TLSEARCH.Image"), System.Drawing.Image)
        Me.TLSEARCH.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TLSEARCH.Name = "TLSEARCH"
        Me.TLSEARCH.Size = New System.Drawing.Size(23, 22)
        Me.TLSEARCH.Text = "ToolStripButton1"
        Me.TLSEARCH.ToolTipText = "Search E-Mail"
        '
        'TLADDB
        '
        Me.TLADDB.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TLADDB.Image = CType(resources.GetObject("TLADDB.Image"), System.Drawing.Image)
        Me.TLADDB.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TLADDB.Name = "TLADDB"
        Me.TLADDB.Size = New System.Drawing.Size(23, 22)
        Me.TLADDB.Text = "ToolStripButton1"
        Me.TLADDB.ToolTipText = "Address Book"
        '
        'TLREPLY
        '
        Me.TLREPLY.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TLREPLY.Image = CType(resources.GetObject("TLREPLY.Image"), System.Drawing.Image)
        Me.TLREPLY.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TLREPLY.Name = "TLREPLY"
        Me.TLREPLY.Size = New System.Drawing.Size(23, 22)
        Me.TLREPLY.Text = "ToolStripButton2"
        Me.TLREPLY.ToolTipText = "Reply"
        '
        'TLFORWARD
        '
        Me.TLFORWARD.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TLFORWARD.Image = CType(resources.GetObject("TLFORWARD.Image"), System.Drawing.Image)
        Me.TLFORWARD.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TLFORWARD.Name = "TLFORWARD"
        Me.TLFORWARD.Size = New System.Drawing.Size(23, 22)
        Me.TLFORWARD.Text = "ToolStripButton3"
        Me.TLFORWARD.ToolTipText = "Forward"
        '
        'TLSEND
        '
        Me.TLSEND.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TLSEND.Image = CType(resources.GetObject("TLSEND.Image"), System.Drawing.Image)
        Me.TLSEND.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TLSEND.Name = "TLSEND"
        Me.TLSEND.Size = New System.Drawing.Size(23, 22)
        Me.TLSEND.Text = "ToolStripButton4"
        Me.TLSEND.ToolTipText = "Send Receive E-Mail"
        '
        'TLDELETE
        '
        Me.TLDELETE.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TLDELETE.Image = CType(resources.GetObject("TLDELETE.Image"), System.Drawing.Image)
        Me.TLDELETE.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TLDELETE.Name = "TLDELETE"
        Me.TLDELETE.Size = New System.Drawing.Size(23, 22)
        Me.TLDELETE.Text = "ToolStripButton5"
        Me.TLDELETE.ToolTipText = "Move to Trash"
        '
        'TLKILL
        '
        Me.TLKILL.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TLKILL.Image = CType(resources.GetObject("TLKILL.Image"), System.Drawing.Image)
        Me.TLKILL.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TLKILL.Name = "TLKILL"
        Me.TLKILL.Size = New System.Drawing.Size(23, 22)
        Me.TLKILL.Text = "ToolStripButton6"
        Me.TLKILL.ToolTipText = "Kill Link"
        '
        'TLMOVE
        '
        Me.TLMOVE.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TLMOVE.Image = CType(resources.GetObject("TLMOVE.Image"), System.Drawing.Image)
        Me.TLMOVE.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TLMOVE.Name = "TLMOVE"
        Me.TLMOVE.Size = New System.Drawing.Size(23, 22)
        Me.TLMOVE.Text = "ToolStripButton7"
        Me.TLMOVE.ToolTipText = "Move Trash to Inbox"
        Me.TLMOVE.Visible = False
        '
        'TermTxt
        '
        Me.TermTxt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TermTxt.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TermTxt.Location = New System.Drawing.Point(16, 345)
        Me.TermTxt.Margin = New System.Windows.Forms.Padding(4)
        Me.TermTxt.MaxLength = 0
        Me.TermTxt.Multiline = True
        Me.TermTxt.Name = "TermTxt"
        Me.TermTxt.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TermTxt.Size = New System.Drawing.Size(771, 277)
        Me.TermTxt.TabIndex = 14
        Me.ToolTip1.SetToolTip(Me.TermTxt, "Here is displayed what is sent and received by your TNC")
        Me.TermTxt.WordWrap = False
        '
        'SendTxt
        '
        Me.SendTxt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SendTxt.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SendTxt.Location = New System.Drawing.Point(15, 630)
        Me.SendTxt.Margin = New System.Windows.Forms.Padding(4)
        Me.SendTxt.MaxLength = 80
        Me.SendTxt.Name = "SendTxt"
        Me.SendTxt.Size = New System.Drawing.Size(763, 24)
        Me.SendTxt.TabIndex = 17
        Me.ToolTip1.SetToolTip(Me.SendTxt, "Enter text here to send to your TNC. 80 characters max")
        Me.SendTxt.WordWrap = False
        '
        'SCScom1
        '
        Me.SCScom1.DtrEnable = True
        Me.SCScom1.Handshake = System.IO.Ports.Handshake.RequestToSend
        Me.SCScom1.ReadBufferSize = 65536
        Me.SCScom1.RtsEnable = True
        Me.SCScom1.WriteBufferSize = 65536
        Me.SCScom1.WriteTimeout = 500
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Location = New System.Drawing.Point(7, 122)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Size = New System.Drawing.Size(776, 46)
        Me.GroupBox1.TabIndex = 15
        Me.GroupBox1.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.MoveRad)
        Me.GroupBox2.Controls.Add(Me.TrashDirRad)
        Me.GroupBox2.Controls.Add(Me.SentDirRad)
        Me.GroupBox2.Controls.Add(Me.OutBoxDirRad)
        Me.GroupBox2.Controls.Add(Me.InBoxDirRad)
        Me.GroupBox2.Location = New System.Drawing.Point(7, 68)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox2.Size = New System.Drawing.Size(775, 47)
        Me.GroupBox2.TabIndex = 16
        Me.GroupBox2.TabStop = False
        '
        'MoveRad
        '
        Me.MoveRad.Appearance = System.Windows.Forms.Appearance.Button
        Me.MoveRad.AutoSize = True
        Me.MoveRad.Location = New System.Drawing.Point(324, 11)
        Me.MoveRad.Margin = New System.Windows.Forms.Padding(4)
        Me.MoveRad.Name = "MoveRad"
        Me.MoveRad.Size = New System.Drawing.Size(109, 27)
        Me.MoveRad.TabIndex = 4
        Me.MoveRad.Text = "Move to Trash"
        Me.MoveRad.UseVisualStyleBackColor = True
        Me.MoveRad.Visible = False
        '
        'TrashDirRad
        '
        Me.TrashDirRad.Appearance = System.Windows.Forms.Appearance.Button
        Me.TrashDirRad.AutoSize = True
        Me.TrashDirRad.Location = New System.Drawing.Point(244, 11)
        Me.TrashDirRad.Margin = New System.Windows.Forms.Padding(4)
        Me.TrashDirRad.Name = "TrashDirRad"
        Me.TrashDirRad.Size = New System.Drawing.Size(65, 27)
        Me.TrashDirRad.TabIndex = 3
        Me.TrashDirRad.Text = "TRASH"
        Me.TrashDirRad.UseVisualStyleBackColor = True
        '
        'SentDirRad
        '
        Me.SentDirRad.Appearance = System.Windows.Forms.Appearance.Button
        Me.SentDirRad.AutoSize = True
        Me.SentDirRad.Location = New System.Drawing.Point(175, 11)
        Me.SentDirRad.Margin = New System.Windows.Forms.Padding(4)
        Me.SentDirRad.Name = "SentDirRad"
        Me.SentDirRad.Size = New System.Drawing.Size(55, 27)
        Me.SentDirRad.TabIndex = 2
        Me.SentDirRad.Text = "SENT"
        Me.SentDirRad.UseVisualStyleBackColor = True
        '
        'OutBoxDirRad
        '
        Me.OutBoxDirRad.Appearance = System.Windows.Forms.Appearance.Button
        Me.OutBoxDirRad.AutoSize = True
        Me.OutBoxDirRad.Location = New System.Drawing.Point(84, 11)
        Me.OutBoxDirRad.Margin = New System.Windows.Forms.Padding(4)
        Me.OutBoxDirRad.Name = "OutBoxDirRad"
        Me.OutBoxDirRad.Size = New System.Drawing.Size(77, 27)
        Me.OutBoxDirRad.TabIndex = 1
        Me.OutBoxDirRad.Text = "OUTBOX"
        Me.OutBoxDirRad.UseVisualStyleBackColor = True
        '
        'InBoxDirRad
        '
        Me.InBoxDirRad.Appearance = System.Windows.Forms.Appearance.Button
        Me.InBoxDirRad.AutoSize = True
        Me.InBoxDirRad.Checked = True
        Me.InBoxDirRad.Location = New System.Drawing.Point(9, 11)
        Me.InBoxDirRad.Margin = New System.Windows.Forms.Padding(4)
        Me.InBoxDirRad.Name = "InBoxDirRad"
        Me.InBoxDirRad.Size = New System.Drawing.Size(60, 27)
        Me.InBoxDirRad.TabIndex = 0
        Me.InBoxDirRad.TabStop = True
        Me.InBoxDirRad.Text = "INBOX"
        Me.InBoxDirRad.UseVisualStyleBackColor = True
        '
        'PacketTextTxt
        '
        Me.PacketTextTxt.Location = New System.Drawing.Point(75, 587)
        Me.PacketTextTxt.Margin = New System.Windows.Forms.Padding(4)
        Me.PacketTextTxt.MaxLength = 0
        Me.PacketTextTxt.Multiline = True
        Me.PacketTextTxt.Name = "PacketTextTxt"
        Me.PacketTextTxt.Size = New System.Drawing.Size(132, 24)
        Me.PacketTextTxt.TabIndex = 18
        Me.PacketTextTxt.Visible = False
        Me.PacketTextTxt.WordWrap = False
        '
        'AgwpePort1
        '
        Me.AgwpePort1.Host = "localhost"
        Me.AgwpePort1.Port = 8000
        Me.AgwpePort1.RadioPort = CType(0, Byte)
        Me.AgwpePort1.TimeOut = 3000L
        '
        'AgwBeaconTimer
        '
        Me.AgwBeaconTimer.Interval = 60000
        '
        'MonitorTxt
        '
        Me.MonitorTxt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MonitorTxt.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MonitorTxt.Location = New System.Drawing.Point(459, 33)
        Me.MonitorTxt.Margin = New System.Windows.Forms.Padding(4)
        Me.MonitorTxt.MaxLength = 0
        Me.MonitorTxt.Multiline = True
        Me.MonitorTxt.Name = "MonitorTxt"
        Me.MonitorTxt.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.MonitorTxt.Size = New System.Drawing.Size(319, 94)
        Me.MonitorTxt.TabIndex = 19
        Me.MonitorTxt.WordWrap = False
        '
        'Data1
        '
        Me.Data1.AllowUserToAddRows = False
        Me.Data1.AllowUserToDeleteRows = False
        Me.Data1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Data1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.Data1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Data1.Location = New System.Drawing.Point(16, 113)
        Me.Data1.Name = "Data1"
        Me.Data1.ReadOnly = True
        Me.Data1.RowTemplate.Height = 24
        Me.Data1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Data1.Size = New System.Drawing.Size(771, 213)
        Me.Data1.TabIndex = 20
        '
        'BoatersMailFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(799, 671)
        Me.Controls.Add(Me.Data1)
        Me.Controls.Add(Me.MonitorTxt)
        Me.Controls.Add(Me.PacketTextTxt)
        Me.Controls.Add(Me.SendTxt)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TermTxt)
        Me.Controls.Add(Me.Toolbar1)
        Me.Controls.Add(Me.AttRichTxt)
        Me.Controls.Add(Me.MailHoldTxt)
        Me.Controls.Add(Me.ReadTxt)
        Me.Controls.Add(Me.ResponceTxt)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "BoatersMailFrm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "BelvaRo Version 0.3.2"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.Toolbar1.ResumeLayout(False)
        Me.Toolbar1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.Data1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
