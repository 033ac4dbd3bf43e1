<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EdFwdRepFrm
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EdFwdRepFrm))
        Me.CreateMailTab = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.CreateMailTxt = New System.Windows.Forms.RichTextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.SendGateCk = New System.Windows.Forms.CheckBox
        Me.SendWinCk = New System.Windows.Forms.CheckBox
        Me.SendBullCk = New System.Windows.Forms.CheckBox
        Me.SendPerCk = New System.Windows.Forms.CheckBox
        Me.AttRichTxt = New System.Windows.Forms.RichTextBox
        Me.CanCmd = New System.Windows.Forms.Button
        Me.SendCmd = New System.Windows.Forms.Button
        Me.AddBookCmd1 = New System.Windows.Forms.Button
        Me.AddBookCmd0 = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.CcTxt = New System.Windows.Forms.TextBox
        Me.SubjectTxt = New System.Windows.Forms.TextBox
        Me.ToTxt = New System.Windows.Forms.TextBox
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.AddAttachCmd = New System.Windows.Forms.Button
        Me.RemAttachCmd = New System.Windows.Forms.Button
        Me.AttFrame = New System.Windows.Forms.GroupBox
        Me.AttachLst = New System.Windows.Forms.ListBox
        Me.PopMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CutMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.CopyMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.PasteMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.DeleteMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.SelectMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.LetterPos = New System.Windows.Forms.ListBox
        Me.CreateMailTab.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.AttFrame.SuspendLayout()
        Me.PopMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'CreateMailTab
        '
        Me.CreateMailTab.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.CreateMailTab.Controls.Add(Me.TabPage1)
        Me.CreateMailTab.Controls.Add(Me.TabPage2)
        Me.CreateMailTab.Location = New System.Drawing.Point(15, 17)
        Me.CreateMailTab.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.CreateMailTab.Name = "CreateMailTab"
        Me.CreateMailTab.SelectedIndex = 0
        Me.CreateMailTab.Size = New System.Drawing.Size(749, 437)
        Me.CreateMailTab.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.CreateMailTxt)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Controls.Add(Me.AttRichTxt)
        Me.TabPage1.Controls.Add(Me.CanCmd)
        Me.TabPage1.Controls.Add(Me.SendCmd)
        Me.TabPage1.Controls.Add(Me.AddBookCmd1)
        Me.TabPage1.Controls.Add(Me.AddBookCmd0)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.CcTxt)
        Me.TabPage1.Controls.Add(Me.SubjectTxt)
        Me.TabPage1.Controls.Add(Me.ToTxt)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TabPage1.Size = New System.Drawing.Size(741, 408)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Message"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'CreateMailTxt
        '
        Me.CreateMailTxt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.CreateMailTxt.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CreateMailTxt.ContextMenuStrip = Me.PopMenu
        Me.CreateMailTxt.Location = New System.Drawing.Point(21, 148)
        Me.CreateMailTxt.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.CreateMailTxt.Name = "CreateMailTxt"
        Me.CreateMailTxt.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.CreateMailTxt.Size = New System.Drawing.Size(699, 205)
        Me.CreateMailTxt.TabIndex = 27
        Me.CreateMailTxt.Text = ""
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.SendGateCk)
        Me.GroupBox1.Controls.Add(Me.SendWinCk)
        Me.GroupBox1.Controls.Add(Me.SendBullCk)
        Me.GroupBox1.Controls.Add(Me.SendPerCk)
        Me.GroupBox1.Location = New System.Drawing.Point(21, 352)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox1.Size = New System.Drawing.Size(400, 49)
        Me.GroupBox1.TabIndex = 26
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Type of Message"
        Me.GroupBox1.Visible = False
        '
        'SendGateCk
        '
        Me.SendGateCk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SendGateCk.AutoSize = True
        Me.SendGateCk.Location = New System.Drawing.Point(305, 18)
        Me.SendGateCk.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.SendGateCk.Name = "SendGateCk"
        Me.SendGateCk.Size = New System.Drawing.Size(119, 26)
        Me.SendGateCk.TabIndex = 3
        Me.SendGateCk.Text = "GateWay"
        Me.SendGateCk.UseVisualStyleBackColor = True
        '
        'SendWinCk
        '
        Me.SendWinCk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SendWinCk.AutoSize = True
        Me.SendWinCk.Location = New System.Drawing.Point(211, 18)
        Me.SendWinCk.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.SendWinCk.Name = "SendWinCk"
        Me.SendWinCk.Size = New System.Drawing.Size(107, 26)
        Me.SendWinCk.TabIndex = 2
        Me.SendWinCk.Text = "WinLink"
        Me.SendWinCk.UseVisualStyleBackColor = True
        '
        'SendBullCk
        '
        Me.SendBullCk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SendBullCk.AutoSize = True
        Me.SendBullCk.Location = New System.Drawing.Point(115, 18)
        Me.SendBullCk.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.SendBullCk.Name = "SendBullCk"
        Me.SendBullCk.Size = New System.Drawing.Size(112, 26)
        Me.SendBullCk.TabIndex = 1
        Me.SendBullCk.Text = "Bullentin"
        Me.SendBullCk.UseVisualStyleBackColor = True
        '
        'SendPerCk
        '
        Me.SendPerCk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SendPerCk.AutoSize = True
        Me.SendPerCk.Checked = True
        Me.SendPerCk.CheckState = System.Windows.Forms.CheckState.Checked
        Me.SendPerCk.Location = New System.Drawing.Point(17, 18)
        Me.SendPerCk.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.SendPerCk.Name = "SendPerCk"
        Me.SendPerCk.Size = New System.Drawing.Size(115, 26)
        Me.SendPerCk.TabIndex = 0
        Me.SendPerCk.Text = "Personal"
        Me.SendPerCk.UseVisualStyleBackColor = True
        '
        'AttRichTxt
        '
        Me.AttRichTxt.Location = New System.Drawing.Point(27, 309)
        Me.AttRichTxt.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.AttRichTxt.Name = "AttRichTxt"
        Me.AttRichTxt.Size = New System.Drawing.Size(87, 25)
        Me.AttRichTxt.TabIndex = 25
        Me.AttRichTxt.Text = ""
        Me.AttRichTxt.Visible = False
        '
        'CanCmd
        '
        Me.CanCmd.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.CanCmd.Location = New System.Drawing.Point(604, 366)
        Me.CanCmd.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.CanCmd.Name = "CanCmd"
        Me.CanCmd.Size = New System.Drawing.Size(117, 31)
        Me.CanCmd.TabIndex = 8
        Me.CanCmd.Text = "Cancel"
        Me.CanCmd.UseVisualStyleBackColor = True
        '
        'SendCmd
        '
        Me.SendCmd.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.SendCmd.Location = New System.Drawing.Point(471, 366)
        Me.SendCmd.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.SendCmd.Name = "SendCmd"
        Me.SendCmd.Size = New System.Drawing.Size(125, 31)
        Me.SendCmd.TabIndex = 6
        Me.SendCmd.Text = "Send To Outbox"
        Me.SendCmd.UseVisualStyleBackColor = True
        '
        'AddBookCmd1
        '
        Me.AddBookCmd1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AddBookCmd1.Location = New System.Drawing.Point(631, 106)
        Me.AddBookCmd1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.AddBookCmd1.Name = "AddBookCmd1"
        Me.AddBookCmd1.Size = New System.Drawing.Size(92, 30)
        Me.AddBookCmd1.TabIndex = 4
        Me.AddBookCmd1.Text = "Address"
        Me.AddBookCmd1.UseVisualStyleBackColor = True
        '
        'AddBookCmd0
        '
        Me.AddBookCmd0.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AddBookCmd0.Location = New System.Drawing.Point(631, 12)
        Me.AddBookCmd0.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.AddBookCmd0.Name = "AddBookCmd0"
        Me.AddBookCmd0.Size = New System.Drawing.Size(92, 30)
        Me.AddBookCmd0.TabIndex = 1
        Me.AddBookCmd0.Text = "Address"
        Me.AddBookCmd0.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(17, 114)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(30, 17)
        Me.Label3.TabIndex = 18
        Me.Label3.Text = "CC:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(17, 70)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(59, 17)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "Subject:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(17, 20)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 17)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "To:"
        '
        'CcTxt
        '
        Me.CcTxt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CcTxt.Location = New System.Drawing.Point(87, 111)
        Me.CcTxt.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.CcTxt.Name = "CcTxt"
        Me.CcTxt.Size = New System.Drawing.Size(535, 22)
        Me.CcTxt.TabIndex = 3
        '
        'SubjectTxt
        '
        Me.SubjectTxt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SubjectTxt.Location = New System.Drawing.Point(87, 66)
        Me.SubjectTxt.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.SubjectTxt.Name = "SubjectTxt"
        Me.SubjectTxt.Size = New System.Drawing.Size(535, 22)
        Me.SubjectTxt.TabIndex = 2
        '
        'ToTxt
        '
        Me.ToTxt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ToTxt.Location = New System.Drawing.Point(87, 16)
        Me.ToTxt.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ToTxt.Name = "ToTxt"
        Me.ToTxt.Size = New System.Drawing.Size(535, 22)
        Me.ToTxt.TabIndex = 0
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.AddAttachCmd)
        Me.TabPage2.Controls.Add(Me.RemAttachCmd)
        Me.TabPage2.Controls.Add(Me.AttFrame)
        Me.TabPage2.Location = New System.Drawing.Point(4, 25)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TabPage2.Size = New System.Drawing.Size(741, 408)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Attachments"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'AddAttachCmd
        '
        Me.AddAttachCmd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AddAttachCmd.Location = New System.Drawing.Point(412, 294)
        Me.AddAttachCmd.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.AddAttachCmd.Name = "AddAttachCmd"
        Me.AddAttachCmd.Size = New System.Drawing.Size(204, 34)
        Me.AddAttachCmd.TabIndex = 9
        Me.AddAttachCmd.Text = "Add Attachement"
        Me.AddAttachCmd.UseVisualStyleBackColor = True
        '
        'RemAttachCmd
        '
        Me.RemAttachCmd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.RemAttachCmd.Location = New System.Drawing.Point(41, 294)
        Me.RemAttachCmd.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.RemAttachCmd.Name = "RemAttachCmd"
        Me.RemAttachCmd.Size = New System.Drawing.Size(204, 34)
        Me.RemAttachCmd.TabIndex = 10
        Me.RemAttachCmd.Text = "Remove Attachement"
        Me.RemAttachCmd.UseVisualStyleBackColor = True
        '
        'AttFrame
        '
        Me.AttFrame.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AttFrame.Controls.Add(Me.AttachLst)
        Me.AttFrame.Location = New System.Drawing.Point(19, 21)
        Me.AttFrame.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.AttFrame.Name = "AttFrame"
        Me.AttFrame.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.AttFrame.Size = New System.Drawing.Size(657, 266)
        Me.AttFrame.TabIndex = 0
        Me.AttFrame.TabStop = False
        Me.AttFrame.Text = "Attached Files"
        '
        'AttachLst
        '
        Me.AttachLst.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AttachLst.FormattingEnabled = True
        Me.AttachLst.ItemHeight = 16
        Me.AttachLst.Location = New System.Drawing.Point(23, 31)
        Me.AttachLst.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.AttachLst.Name = "AttachLst"
        Me.AttachLst.Size = New System.Drawing.Size(603, 212)
        Me.AttachLst.TabIndex = 0
        '
        'PopMenu
        '
        Me.PopMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CutMenu, Me.CopyMenu, Me.PasteMenu, Me.ToolStripSeparator1, Me.DeleteMenu, Me.ToolStripSeparator2, Me.SelectMenu})
        Me.PopMenu.Name = "PopMenu"
        Me.PopMenu.Size = New System.Drawing.Size(123, 126)
        '
        'CutMenu
        '
        Me.CutMenu.Enabled = False
        Me.CutMenu.Name = "CutMenu"
        Me.CutMenu.Size = New System.Drawing.Size(122, 22)
        Me.CutMenu.Text = "Cut"
        '
        'CopyMenu
        '
        Me.CopyMenu.Enabled = False
        Me.CopyMenu.Name = "CopyMenu"
        Me.CopyMenu.Size = New System.Drawing.Size(122, 22)
        Me.CopyMenu.Text = "Copy"
        '
        'PasteMenu
        '
        Me.PasteMenu.Enabled = False
        Me.PasteMenu.Name = "PasteMenu"
        Me.PasteMenu.Size = New System.Drawing.Size(122, 22)
        Me.PasteMenu.Text = "Paste"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(119, 6)
        '
        'DeleteMenu
        '
        Me.DeleteMenu.Enabled = False
        Me.DeleteMenu.Name = "DeleteMenu"
        Me.DeleteMenu.Size = New System.Drawing.Size(122, 22)
        Me.DeleteMenu.Text = "Delete"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(119, 6)
        '
        'SelectMenu
        '
        Me.SelectMenu.Enabled = False
        Me.SelectMenu.Name = "SelectMenu"
        Me.SelectMenu.Size = New System.Drawing.Size(122, 22)
        Me.SelectMenu.Text = "Select All"
        '
        'LetterPos
        '
        Me.LetterPos.FormattingEnabled = True
        Me.LetterPos.ItemHeight = 16
        Me.LetterPos.Location = New System.Drawing.Point(137, 458)
        Me.LetterPos.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.LetterPos.Name = "LetterPos"
        Me.LetterPos.Size = New System.Drawing.Size(63, 20)
        Me.LetterPos.TabIndex = 1
        Me.LetterPos.Visible = False
        '
        'EdFwdRepFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(797, 480)
        Me.Controls.Add(Me.CreateMailTab)
        Me.Controls.Add(Me.LetterPos)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MinimizeBox = False
        Me.Name = "EdFwdRepFrm"
        Me.CreateMailTab.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.AttFrame.ResumeLayout(False)
        Me.PopMenu.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CreateMailTab As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents AttRichTxt As System.Windows.Forms.RichTextBox
    Friend WithEvents CanCmd As System.Windows.Forms.Button
    Friend WithEvents SendCmd As System.Windows.Forms.Button
    Friend WithEvents AddBookCmd1 As System.Windows.Forms.Button
    Friend WithEvents AddBookCmd0 As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CcTxt As System.Windows.Forms.TextBox
    Friend WithEvents SubjectTxt As System.Windows.Forms.TextBox
    Friend WithEvents ToTxt As System.Windows.Forms.TextBox
    Friend WithEvents AddAttachCmd As System.Windows.Forms.Button
    Friend WithEvents RemAttachCmd As System.Windows.Forms.Button
    Friend WithEvents AttFrame As System.Windows.Forms.GroupBox
    Friend WithEvents AttachLst As System.Windows.Forms.ListBox
    Friend WithEvents PopMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CutMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PasteMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DeleteMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SelectMenu As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents LetterPos As System.Windows.Forms.ListBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents SendGateCk As System.Windows.Forms.CheckBox
    Friend WithEvents SendWinCk As System.Windows.Forms.CheckBox
    Friend WithEvents SendBullCk As System.Windows.Forms.CheckBox
    Friend WithEvents SendPerCk As System.Windows.Forms.CheckBox
    Friend WithEvents CreateMailTxt As System.Windows.Forms.RichTextBox
End Class
