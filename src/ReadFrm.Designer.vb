<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReadFrm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ReadFrm))
        Me.FromTxt = New System.Windows.Forms.TextBox
        Me.SubjectTxt = New System.Windows.Forms.TextBox
        Me.CcTxt = New System.Windows.Forms.TextBox
        Me.ReadFromLBL = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.UpDown1 = New System.Windows.Forms.VScrollBar
        Me.ReadMailTxt = New System.Windows.Forms.RichTextBox
        Me.PopMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CopyMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.CutMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.PasteMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.DeleteMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.SelectMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.AttachedLst = New System.Windows.Forms.ListBox
        Me.PrintCmd = New System.Windows.Forms.Button
        Me.CloseCmd = New System.Windows.Forms.Button
        Me.MailHoldTxt = New System.Windows.Forms.RichTextBox
        Me.PopMenu.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'FromTxt
        '
        Me.FromTxt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FromTxt.Location = New System.Drawing.Point(64, 16)
        Me.FromTxt.Name = "FromTxt"
        Me.FromTxt.Size = New System.Drawing.Size(423, 20)
        Me.FromTxt.TabIndex = 0
        '
        'SubjectTxt
        '
        Me.SubjectTxt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SubjectTxt.Location = New System.Drawing.Point(64, 42)
        Me.SubjectTxt.Name = "SubjectTxt"
        Me.SubjectTxt.Size = New System.Drawing.Size(423, 20)
        Me.SubjectTxt.TabIndex = 1
        '
        'CcTxt
        '
        Me.CcTxt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CcTxt.Location = New System.Drawing.Point(64, 68)
        Me.CcTxt.Name = "CcTxt"
        Me.CcTxt.Size = New System.Drawing.Size(423, 20)
        Me.CcTxt.TabIndex = 2
        '
        'ReadFromLBL
        '
        Me.ReadFromLBL.AutoSize = True
        Me.ReadFromLBL.Location = New System.Drawing.Point(15, 19)
        Me.ReadFromLBL.Name = "ReadFromLBL"
        Me.ReadFromLBL.Size = New System.Drawing.Size(33, 13)
        Me.ReadFromLBL.TabIndex = 3
        Me.ReadFromLBL.Text = "From:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(15, 45)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(46, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Subject:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(15, 71)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(24, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "CC:"
        '
        'UpDown1
        '
        Me.UpDown1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UpDown1.LargeChange = 1
        Me.UpDown1.Location = New System.Drawing.Point(527, 9)
        Me.UpDown1.Name = "UpDown1"
        Me.UpDown1.Size = New System.Drawing.Size(21, 76)
        Me.UpDown1.TabIndex = 3
        '
        'ReadMailTxt
        '
        Me.ReadMailTxt.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ReadMailTxt.ContextMenuStrip = Me.PopMenu
        Me.ReadMailTxt.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ReadMailTxt.HideSelection = False
        Me.ReadMailTxt.Location = New System.Drawing.Point(15, 103)
        Me.ReadMailTxt.Name = "ReadMailTxt"
        Me.ReadMailTxt.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.ReadMailTxt.Size = New System.Drawing.Size(533, 199)
        Me.ReadMailTxt.TabIndex = 7
        Me.ReadMailTxt.Text = ""
        '
        'PopMenu
        '
        Me.PopMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyMenu, Me.CutMenu, Me.PasteMenu, Me.ToolStripSeparator1, Me.DeleteMenu, Me.ToolStripSeparator2, Me.SelectMenu})
        Me.PopMenu.Name = "PopMenu"
        Me.PopMenu.Size = New System.Drawing.Size(123, 126)
        '
        'CopyMenu
        '
        Me.CopyMenu.Enabled = False
        Me.CopyMenu.Name = "CopyMenu"
        Me.CopyMenu.Size = New System.Drawing.Size(122, 22)
        Me.CopyMenu.Text = "Copy"
        '
        'CutMenu
        '
        Me.CutMenu.Enabled = False
        Me.CutMenu.Name = "CutMenu"
        Me.CutMenu.Size = New System.Drawing.Size(122, 22)
        Me.CutMenu.Text = "Cut"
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
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.AttachedLst)
        Me.GroupBox1.Location = New System.Drawing.Point(18, 308)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(232, 83)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Attached Files"
        '
        'AttachedLst
        '
        Me.AttachedLst.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AttachedLst.FormattingEnabled = True
        Me.AttachedLst.Location = New System.Drawing.Point(13, 17)
        Me.AttachedLst.Name = "AttachedLst"
        Me.AttachedLst.Size = New System.Drawing.Size(202, 56)
        Me.AttachedLst.TabIndex = 5
        '
        'PrintCmd
        '
        Me.PrintCmd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PrintCmd.Location = New System.Drawing.Point(299, 332)
        Me.PrintCmd.Name = "PrintCmd"
        Me.PrintCmd.Size = New System.Drawing.Size(93, 36)
        Me.PrintCmd.TabIndex = 7
        Me.PrintCmd.Text = "Print"
        Me.PrintCmd.UseVisualStyleBackColor = True
        '
        'CloseCmd
        '
        Me.CloseCmd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseCmd.Location = New System.Drawing.Point(427, 332)
        Me.CloseCmd.Name = "CloseCmd"
        Me.CloseCmd.Size = New System.Drawing.Size(93, 36)
        Me.CloseCmd.TabIndex = 6
        Me.CloseCmd.Text = "Close"
        Me.CloseCmd.UseVisualStyleBackColor = True
        '
        'MailHoldTxt
        '
        Me.MailHoldTxt.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MailHoldTxt.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MailHoldTxt.Location = New System.Drawing.Point(17, 105)
        Me.MailHoldTxt.Name = "MailHoldTxt"
        Me.MailHoldTxt.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.MailHoldTxt.Size = New System.Drawing.Size(530, 196)
        Me.MailHoldTxt.TabIndex = 4
        Me.MailHoldTxt.Text = ""
        Me.MailHoldTxt.Visible = False
        '
        'ReadFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(570, 394)
        Me.Controls.Add(Me.MailHoldTxt)
        Me.Controls.Add(Me.CloseCmd)
        Me.Controls.Add(Me.PrintCmd)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ReadMailTxt)
        Me.Controls.Add(Me.UpDown1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ReadFromLBL)
        Me.Controls.Add(Me.CcTxt)
        Me.Controls.Add(Me.SubjectTxt)
        Me.Controls.Add(Me.FromTxt)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "ReadFrm"
        Me.Text = "BelvaRo Read mail "
        Me.PopMenu.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FromTxt As System.Windows.Forms.TextBox
    Friend WithEvents SubjectTxt As System.Windows.Forms.TextBox
    Friend WithEvents CcTxt As System.Windows.Forms.TextBox
    Friend WithEvents ReadFromLBL As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents UpDown1 As System.Windows.Forms.VScrollBar
    Friend WithEvents ReadMailTxt As System.Windows.Forms.RichTextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents AttachedLst As System.Windows.Forms.ListBox
    Friend WithEvents PrintCmd As System.Windows.Forms.Button
    Friend WithEvents CloseCmd As System.Windows.Forms.Button
    Friend WithEvents MailHoldTxt As System.Windows.Forms.RichTextBox
    Friend WithEvents PopMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CopyMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CutMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PasteMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DeleteMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SelectMenu As System.Windows.Forms.ToolStripMenuItem
End Class
