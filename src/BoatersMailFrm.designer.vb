<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BoatersMailFrm
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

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

    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MailMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SetupMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolBarMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewMailMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditOutMailMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SendMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ForwardMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReplyMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SearchMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AddressBookMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DeleteMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SignatureMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ResponceTxt As System.Windows.Forms.RichTextBox
    Friend WithEvents ReadTxt As System.Windows.Forms.RichTextBox
    Friend WithEvents MailHoldTxt As System.Windows.Forms.RichTextBox
    Friend WithEvents AttRichTxt As System.Windows.Forms.RichTextBox
    Friend WithEvents Toolbar1 As System.Windows.Forms.ToolStrip
    Friend WithEvents TLCREATE As System.Windows.Forms.ToolStripButton
    Friend WithEvents TLSAVE As System.Windows.Forms.ToolStripButton
    Friend WithEvents TLSEARCH As System.Windows.Forms.ToolStripButton
    Friend WithEvents TLADDB As System.Windows.Forms.ToolStripButton
    Friend WithEvents TLREPLY As System.Windows.Forms.ToolStripButton
    Friend WithEvents TLFORWARD As System.Windows.Forms.ToolStripButton
    Friend WithEvents TLSEND As System.Windows.Forms.ToolStripButton
    Friend WithEvents TLDELETE As System.Windows.Forms.ToolStripButton
    Friend WithEvents TLKILL As System.Windows.Forms.ToolStripButton
    Friend WithEvents TLMOVE As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents TermTxt As System.Windows.Forms.TextBox
    Friend WithEvents SCScom1 As System.IO.Ports.SerialPort
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents MoveRad As System.Windows.Forms.RadioButton
    Friend WithEvents TrashDirRad As System.Windows.Forms.RadioButton
    Friend WithEvents SentDirRad As System.Windows.Forms.RadioButton
    Friend WithEvents OutBoxDirRad As System.Windows.Forms.RadioButton
    Friend WithEvents InBoxDirRad As System.Windows.Forms.RadioButton
    Friend WithEvents SendTxt As System.Windows.Forms.TextBox
    Friend WithEvents MacroMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CreateNtsMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditNtsMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents QuickStartMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LogMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintScreenMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PacketTextTxt As System.Windows.Forms.TextBox
    Friend WithEvents SendTxtFileMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveEmailMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FormMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewFormMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenFormMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImageMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BbsMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PortsMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TncMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AgwMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AgwpePort1 As AgwpePort.AgwpePort
    Friend WithEvents AgwCmdMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConnectMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DisconnectMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MheardMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AgwBeaconTimer As System.Windows.Forms.Timer
    Friend WithEvents MonitorTxt As System.Windows.Forms.TextBox
    Friend WithEvents Data1 As System.Windows.Forms.DataGridView

    Private MyFileWriter As System.IO.StreamWriter

End Class
