<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class CreateMailFrm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CreateMailFrm))
        Me.LetterPos = New System.Windows.Forms.ListBox
        Me.CreateMailTab = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.SendGateCk = New System.Windows.Forms.CheckBox
        Me.SendWinCk = New System.Windows.Forms.CheckBox
        Me.SendBullCk = New System.Windows.Forms.CheckBox
        Me.SendPerCk = New System.Windows.Forms.CheckBox
        Me.CreateMailTxt = New System.Windows.Forms.TextBox
        Me.AddBookCmd2 = New System.Windows.Forms.Button
        Me.AddBookCmd1 = New System.Windows.Forms.Button
        Me.CcTxt = New System.Windows.Forms.TextBox
        Me.SubjectTxt = New System.Windows.Forms.TextBox
        Me.ToTxt = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.CanCmd = New System.Windows.Forms.Button
        Me.SendCmd = New System.Windows.Forms.Button
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.AddAttachCmd = New System.Windows.Forms.Button
        Me.RemAttachCmd = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.AttachLst = New System.Windows.Forms.ListBox
        Me.CreateMailTab.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'LetterPos
        '
        Me.LetterPos.FormattingEnabled = True
        Me.LetterPos.Location = New System.Drawing.Point(10, 309)
        Me.LetterPos.Name = "LetterPos"
        Me.LetterPos.Size = New System.Drawing.Size(69, 17)
        Me.LetterPos.Sorted = True
        Me.LetterPos.TabIndex = 0
        Me.LetterPos.Visible = False
        '
        'CreateMailTab
        '
        Me.CreateMailTab.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CreateMailTab.Controls.Add(Me.TabPage1)
        Me.CreateMailTab.Controls.Add(Me.TabPage2)
        Me.CreateMailTab.Location = New System.Drawing.Point(11, 10)
        Me.CreateMailTab.Name = "CreateMailTab"
        Me.CreateMailTab.SelectedIndex = 0
        Me.CreateMailTab.Size = New System.Drawing.Size(583, 409)
        Me.CreateMailTab.TabIndex = 1
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Controls.Add(Me.CreateMailTxt)
        Me.TabPage1.Controls.Add(Me.AddBookCmd2)
        Me.TabPage1.Controls.Add(Me.AddBookCmd1)
        Me.TabPage1.Controls.Add(Me.CcTxt)
        Me.TabPage1.Controls.Add(Me.SubjectTxt)
        Me.TabPage1.Controls.Add(Me.ToTxt)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.CanCmd)
        Me.TabPage1.Controls.Add(Me.SendCmd)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(575, 383)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Message"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.SendGateCk)
        Me.GroupBox1.Controls.Add(Me.SendWinCk)
        Me.GroupBox1.Controls.Add(Me.SendBullCk)
        Me.GroupBox1.Controls.Add(Me.SendPerCk)
        Me.GroupBox1.Location = New System.Drawing.Point(23, 335)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(300, 40)
        Me.GroupBox1.TabIndex = 14
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Type of Message"
        '
        'SendGateCk
        '
        Me.SendGateCk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SendGateCk.AutoSize = True
        Me.SendGateCk.Location = New System.Drawing.Point(229, 19)
        Me.SendGateCk.Name = "SendGateCk"
        Me.SendGateCk.Size = New System.Drawing.Size(71, 17)
        Me.SendGateCk.TabIndex = 3
        Me.SendGateCk.Text = "GateWay"
        Me.SendGateCk.UseVisualStyleBackColor = True
        '
        'SendWinCk
        '
        Me.SendWinCk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SendWinCk.AutoSize = True
        Me.SendWinCk.Location = New System.Drawing.Point(158, 19)
        Me.SendWinCk.Name = "SendWinCk"
        Me.SendWinCk.Size = New System.Drawing.Size(65, 17)
        Me.SendWinCk.TabIndex = 2
        Me.SendWinCk.Text = "WinLink"
        Me.SendWinCk.UseVisualStyleBackColor = True
        '
        'SendBullCk
        '
        Me.SendBullCk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SendBullCk.AutoSize = True
        Me.SendBullCk.Location = New System.Drawing.Point(86, 19)
        Me.SendBullCk.Name = "SendBullCk"
        Me.SendBullCk.Size = New System.Drawing.Size(66, 17)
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
        Me.SendPerCk.Location = New System.Drawing.Point(13, 19)
        Me.SendPerCk.Name = "SendPerCk"
        Me.SendPerCk.Size = New System.Drawing.Size(67, 17)
        Me.SendPerCk.TabIndex = 0
        Me.SendPerCk.Text = "Personal"
        Me.SendPerCk.UseVisualStyleBackColor = True
        '
        'CreateMailTxt
        '
        Me.CreateMailTxt.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CreateMailTxt.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CreateMailTxt.Location = New System.Drawing.Point(23, 113)
        Me.CreateMailTxt.MaxLength = 0
        Me.CreateMailTxt.Multiline = True
        Me.CreateMailTxt.Name = "CreateMailTxt"
        Me.CreateMailTxt.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.CreateMailTxt.Size = New System.Drawing.Size(524, 216)
        Me.CreateMailTxt.TabIndex = 13
        '
        'AddBookCmd2
        '
        Me.AddBookCmd2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AddBookCmd2.Location = New System.Drawing.Point(500, 75)
        Me.AddBookCmd2.Name = "AddBookCmd2"
        Me.AddBookCmd2.Size = New System.Drawing.Size(55, 19)
        Me.AddBookCmd2.TabIndex = 4
        Me.AddBookCmd2.Text = "Address"
        Me.AddBookCmd2.UseVisualStyleBackColor = True
        '
        'AddBookCmd1
        '
        Me.AddBookCmd1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AddBookCmd1.Location = New System.Drawing.Point(500, 11)
        Me.AddBookCmd1.Name = "AddBookCmd1"
        Me.AddBookCmd1.Size = New System.Drawing.Size(55, 19)
        Me.AddBookCmd1.TabIndex = 1
        Me.AddBookCmd1.Text = "Address"
        Me.AddBookCmd1.UseVisualStyleBackColor = True
        '
        'CcTxt
        '
        Me.CcTxt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CcTxt.Location = New System.Drawing.Point(71, 75)
        Me.CcTxt.Name = "CcTxt"
        Me.CcTxt.Size = New System.Drawing.Size(413, 20)
        Me.CcTxt.TabIndex = 3
        '
        'SubjectTxt
        '
        Me.SubjectTxt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SubjectTxt.Location = New System.Drawing.Point(71, 43)
        Me.SubjectTxt.Name = "SubjectTxt"
        Me.SubjectTxt.Size = New System.Drawing.Size(414, 20)
        Me.SubjectTxt.TabIndex = 2
        '
        'ToTxt
        '
        Me.ToTxt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ToTxt.Location = New System.Drawing.Point(71, 10)
        Me.ToTxt.Name = "ToTxt"
        Me.ToTxt.Size = New System.Drawing.Size(414, 20)
        Me.ToTxt.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(20, 78)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(24, 13)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "CC:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(19, 46)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(46, 13)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Subject:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(19, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(25, 13)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "TO:"
        '
        'CanCmd
        '
        Me.CanCmd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CanCmd.Location = New System.Drawing.Point(464, 351)
        Me.CanCmd.Name = "CanCmd"
        Me.CanCmd.Size = New System.Drawing.Size(87, 21)
        Me.CanCmd.TabIndex = 8
        Me.CanCmd.Text = "Cancel"
        Me.CanCmd.UseVisualStyleBackColor = True
        '
        'SendCmd
        '
        Me.SendCmd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SendCmd.Location = New System.Drawing.Point(364, 351)
        Me.SendCmd.Name = "SendCmd"
        Me.SendCmd.Size = New System.Drawing.Size(94, 21)
        Me.SendCmd.TabIndex = 6
        Me.SendCmd.Text = "Send To Outbox"
        Me.SendCmd.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.AddAttachCmd)
        Me.TabPage2.Controls.Add(Me.RemAttachCmd)
        Me.TabPage2.Controls.Add(Me.GroupBox2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(575, 383)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Attachments"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'AddAttachCmd
        '
        Me.AddAttachCmd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AddAttachCmd.Location = New System.Drawing.Point(392, 256)
        Me.AddAttachCmd.Name = "AddAttachCmd"
        Me.AddAttachCmd.Size = New System.Drawing.Size(128, 25)
        Me.AddAttachCmd.TabIndex = 9
        Me.AddAttachCmd.Text = "Add Attachement"
        Me.AddAttachCmd.UseVisualStyleBackColor = True
        '
        'RemAttachCmd
        '
        Me.RemAttachCmd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.RemAttachCmd.Location = New System.Drawing.Point(23, 256)
        Me.RemAttachCmd.Name = "RemAttachCmd"
        Me.RemAttachCmd.Size = New System.Drawing.Size(138, 25)
        Me.RemAttachCmd.TabIndex = 10
        Me.RemAttachCmd.Text = "Remove Attachement"
        Me.RemAttachCmd.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.AttachLst)
        Me.GroupBox2.Location = New System.Drawing.Point(11, 10)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(509, 239)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Attached Files"
        '
        'AttachLst
        '
        Me.AttachLst.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AttachLst.FormattingEnabled = True
        Me.AttachLst.Location = New System.Drawing.Point(17, 26)
        Me.AttachLst.Name = "AttachLst"
        Me.AttachLst.Size = New System.Drawing.Size(464, 186)
        Me.AttachLst.TabIndex = 0
        '
        'CreateMailFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(606, 431)
        Me.Controls.Add(Me.CreateMailTab)
        Me.Controls.Add(Me.LetterPos)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "CreateMailFrm"
        Me.Text = "BelvaRo Create New Mail"
        Me.CreateMailTab.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CreateMailTab As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents CanCmd As System.Windows.Forms.Button
    Friend WithEvents SendCmd As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents AttachLst As System.Windows.Forms.ListBox
    Friend WithEvents AddAttachCmd As System.Windows.Forms.Button
    Friend WithEvents RemAttachCmd As System.Windows.Forms.Button
    Friend WithEvents AddBookCmd2 As System.Windows.Forms.Button
    Friend WithEvents AddBookCmd1 As System.Windows.Forms.Button
    Friend WithEvents CcTxt As System.Windows.Forms.TextBox
    Friend WithEvents SubjectTxt As System.Windows.Forms.TextBox
    Friend WithEvents ToTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents LetterPos As System.Windows.Forms.ListBox
    Friend WithEvents CreateMailTxt As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents SendBullCk As System.Windows.Forms.CheckBox
    Friend WithEvents SendPerCk As System.Windows.Forms.CheckBox
    Friend WithEvents SendGateCk As System.Windows.Forms.CheckBox
    Friend WithEvents SendWinCk As System.Windows.Forms.CheckBox
End Class
