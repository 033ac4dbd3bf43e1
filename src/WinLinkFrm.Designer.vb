<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WinLinkFrm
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.NodePromptGrpBox = New System.Windows.Forms.GroupBox()
        Me.NodeProm5Txt = New System.Windows.Forms.TextBox()
        Me.NodeProm4Txt = New System.Windows.Forms.TextBox()
        Me.NodeProm3Txt = New System.Windows.Forms.TextBox()
        Me.NodeProm2Txt = New System.Windows.Forms.TextBox()
        Me.NodeProm1Txt = New System.Windows.Forms.TextBox()
        Me.NDisCmdGrpBox = New System.Windows.Forms.GroupBox()
        Me.NodeDisCmd5Txt = New System.Windows.Forms.TextBox()
        Me.NodeDisCmd4Txt = New System.Windows.Forms.TextBox()
        Me.NodeDisCmd3Txt = New System.Windows.Forms.TextBox()
        Me.NodeDisCmd2Txt = New System.Windows.Forms.TextBox()
        Me.NodeDisCmd1Txt = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.InsLbl = New System.Windows.Forms.Label()
        Me.NodesGrpBox = New System.Windows.Forms.GroupBox()
        Me.Node5Txt = New System.Windows.Forms.TextBox()
        Me.Node4Txt = New System.Windows.Forms.TextBox()
        Me.Node3Txt = New System.Windows.Forms.TextBox()
        Me.Node2Txt = New System.Windows.Forms.TextBox()
        Me.Node1Txt = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.BbsCallSignTxt = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.DigiesOpt = New System.Windows.Forms.CheckBox()
        Me.NodesOpt = New System.Windows.Forms.CheckBox()
        Me.FlexOpt = New System.Windows.Forms.CheckBox()
        Me.DirectOpt = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.NodePromptGrpBox.SuspendLayout()
        Me.NDisCmdGrpBox.SuspendLayout()
        Me.NodesGrpBox.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(401, 645)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(195, 36)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(4, 4)
        Me.OK_Button.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(89, 28)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(101, 4)
        Me.Cancel_Button.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(89, 28)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'NodePromptGrpBox
        '
        Me.NodePromptGrpBox.Controls.Add(Me.NodeProm5Txt)
        Me.NodePromptGrpBox.Controls.Add(Me.NodeProm4Txt)
        Me.NodePromptGrpBox.Controls.Add(Me.NodeProm3Txt)
        Me.NodePromptGrpBox.Controls.Add(Me.NodeProm2Txt)
        Me.NodePromptGrpBox.Controls.Add(Me.NodeProm1Txt)
        Me.NodePromptGrpBox.Location = New System.Drawing.Point(409, 229)
        Me.NodePromptGrpBox.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.NodePromptGrpBox.Name = "NodePromptGrpBox"
        Me.NodePromptGrpBox.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.NodePromptGrpBox.Size = New System.Drawing.Size(189, 271)
        Me.NodePromptGrpBox.TabIndex = 8
        Me.NodePromptGrpBox.TabStop = False
        Me.NodePromptGrpBox.Text = "Node Prompts"
        Me.NodePromptGrpBox.Visible = False
        '
        'NodeProm5Txt
        '
        Me.NodeProm5Txt.Enabled = False
        Me.NodeProm5Txt.Location = New System.Drawing.Point(20, 209)
        Me.NodeProm5Txt.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.NodeProm5Txt.Name = "NodeProm5Txt"
        Me.NodeProm5Txt.Size = New System.Drawing.Size(131, 22)
        Me.NodeProm5Txt.TabIndex = 4
        '
        'NodeProm4Txt
        '
        Me.NodeProm4Txt.Enabled = False
        Me.NodeProm4Txt.Location = New System.Drawing.Point(20, 169)
        Me.NodeProm4Txt.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.NodeProm4Txt.Name = "NodeProm4Txt"
        Me.NodeProm4Txt.Size = New System.Drawing.Size(131, 22)
        Me.NodeProm4Txt.TabIndex = 3
        '
        'NodeProm3Txt
        '
        Me.NodeProm3Txt.Enabled = False
        Me.NodeProm3Txt.Location = New System.Drawing.Point(20, 128)
        Me.NodeProm3Txt.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.NodeProm3Txt.Name = "NodeProm3Txt"
        Me.NodeProm3Txt.Size = New System.Drawing.Size(131, 22)
        Me.NodeProm3Txt.TabIndex = 2
        '
        'NodeProm2Txt
        '
        Me.NodeProm2Txt.Enabled = False
        Me.NodeProm2Txt.Location = New System.Drawing.Point(20, 87)
        Me.NodeProm2Txt.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.NodeProm2Txt.Name = "NodeProm2Txt"
        Me.NodeProm2Txt.Size = New System.Drawing.Size(132, 22)
        Me.NodeProm2Txt.TabIndex = 1
        '
        'NodeProm1Txt
        '
        Me.NodeProm1Txt.Enabled = False
        Me.NodeProm1Txt.Location = New System.Drawing.Point(20, 47)
        Me.NodeProm1Txt.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.NodeProm1Txt.Name = "NodeProm1Txt"
        Me.NodeProm1Txt.Size = New System.Drawing.Size(131, 22)
        Me.NodeProm1Txt.TabIndex = 0
        '
        'NDisCmdGrpBox
        '
        Me.NDisCmdGrpBox.Controls.Add(Me.NodeDisCmd5Txt)
        Me.NDisCmdGrpBox.Controls.Add(Me.NodeDisCmd4Txt)
        Me.NDisCmdGrpBox.Controls.Add(Me.NodeDisCmd3Txt)
        Me.NDisCmdGrpBox.Controls.Add(Me.NodeDisCmd2Txt)
        Me.NDisCmdGrpBox.Controls.Add(Me.NodeDisCmd1Txt)
        Me.NDisCmdGrpBox.Location = New System.Drawing.Point(240, 229)
        Me.NDisCmdGrpBox.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.NDisCmdGrpBox.Name = "NDisCmdGrpBox"
        Me.NDisCmdGrpBox.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.NDisCmdGrpBox.Size = New System.Drawing.Size(161, 271)
        Me.NDisCmdGrpBox.TabIndex = 16
        Me.NDisCmdGrpBox.TabStop = False
        Me.NDisCmdGrpBox.Text = "Node Disconnect Commands"
        Me.NDisCmdGrpBox.Visible = False
        '
        'NodeDisCmd5Txt
        '
        Me.NodeDisCmd5Txt.Enabled = False
        Me.NodeDisCmd5Txt.Location = New System.Drawing.Point(16, 209)
        Me.NodeDisCmd5Txt.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.NodeDisCmd5Txt.Name = "NodeDisCmd5Txt"
        Me.NodeDisCmd5Txt.Size = New System.Drawing.Size(127, 22)
        Me.NodeDisCmd5Txt.TabIndex = 4
        '
        'NodeDisCmd4Txt
        '
        Me.NodeDisCmd4Txt.Enabled = False
        Me.NodeDisCmd4Txt.Location = New System.Drawing.Point(16, 169)
        Me.NodeDisCmd4Txt.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.NodeDisCmd4Txt.Name = "NodeDisCmd4Txt"
        Me.NodeDisCmd4Txt.Size = New System.Drawing.Size(127, 22)
        Me.NodeDisCmd4Txt.TabIndex = 3
        '
        'NodeDisCmd3Txt
        '
        Me.NodeDisCmd3Txt.Enabled = False
        Me.NodeDisCmd3Txt.Location = New System.Drawing.Point(16, 128)
        Me.NodeDisCmd3Txt.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.NodeDisCmd3Txt.Name = "NodeDisCmd3Txt"
        Me.NodeDisCmd3Txt.Size = New System.Drawing.Size(127, 22)
        Me.NodeDisCmd3Txt.TabIndex = 2
        '
        'NodeDisCmd2Txt
        '
        Me.NodeDisCmd2Txt.Enabled = False
        Me.NodeDisCmd2Txt.Location = New System.Drawing.Point(16, 87)
        Me.NodeDisCmd2Txt.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.NodeDisCmd2Txt.Name = "NodeDisCmd2Txt"
        Me.NodeDisCmd2Txt.Size = New System.Drawing.Size(127, 22)
        Me.NodeDisCmd2Txt.TabIndex = 1
        '
        'NodeDisCmd1Txt
        '
        Me.NodeDisCmd1Txt.Enabled = False
        Me.NodeDisCmd1Txt.Location = New System.Drawing.Point(16, 47)
        Me.NodeDisCmd1Txt.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.NodeDisCmd1Txt.Name = "NodeDisCmd1Txt"
        Me.NodeDisCmd1Txt.Size = New System.Drawing.Size(127, 22)
        Me.NodeDisCmd1Txt.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(169, 11)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(282, 51)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "Enter WinLink Call Sign." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Note use SSID if needed." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Note 9 " & _
            "characters Max including - and SSID" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'InsLbl
        '
        Me.InsLbl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.InsLbl.Location = New System.Drawing.Point(44, 523)
        Me.InsLbl.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.InsLbl.Name = "InsLbl"
        Me.InsLbl.Size = New System.Drawing.Size(554, 102)
        Me.InsLbl.TabIndex = 14
        Me.InsLbl.Text = "Direct connect just enter WinLink Call Sign."
        '
        'NodesGrpBox
        '
        Me.NodesGrpBox.Controls.Add(Me.Node5Txt)
        Me.NodesGrpBox.Controls.Add(Me.Node4Txt)
        Me.NodesGrpBox.Controls.Add(Me.Node3Txt)
        Me.NodesGrpBox.Controls.Add(Me.Node2Txt)
        Me.NodesGrpBox.Controls.Add(Me.Node1Txt)
        Me.NodesGrpBox.Location = New System.Drawing.Point(19, 229)
        Me.NodesGrpBox.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.NodesGrpBox.Name = "NodesGrpBox"
        Me.NodesGrpBox.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.NodesGrpBox.Size = New System.Drawing.Size(200, 271)
        Me.NodesGrpBox.TabIndex = 13
        Me.NodesGrpBox.TabStop = False
        Me.NodesGrpBox.Text = "GroupBox2"
        Me.NodesGrpBox.Visible = False
        '
        'Node5Txt
        '
        Me.Node5Txt.Enabled = False
        Me.Node5Txt.Location = New System.Drawing.Point(7, 209)
        Me.Node5Txt.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Node5Txt.MaxLength = 9
        Me.Node5Txt.Name = "Node5Txt"
        Me.Node5Txt.Size = New System.Drawing.Size(165, 22)
        Me.Node5Txt.TabIndex = 4
        '
        'Node4Txt
        '
        Me.Node4Txt.Enabled = False
        Me.Node4Txt.Location = New System.Drawing.Point(7, 169)
        Me.Node4Txt.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Node4Txt.MaxLength = 9
        Me.Node4Txt.Name = "Node4Txt"
        Me.Node4Txt.Size = New System.Drawing.Size(165, 22)
        Me.Node4Txt.TabIndex = 3
        '
        'Node3Txt
        '
        Me.Node3Txt.Enabled = False
        Me.Node3Txt.Location = New System.Drawing.Point(8, 128)
        Me.Node3Txt.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Node3Txt.MaxLength = 9
        Me.Node3Txt.Name = "Node3Txt"
        Me.Node3Txt.Size = New System.Drawing.Size(165, 22)
        Me.Node3Txt.TabIndex = 2
        '
        'Node2Txt
        '
        Me.Node2Txt.Enabled = False
        Me.Node2Txt.Location = New System.Drawing.Point(7, 87)
        Me.Node2Txt.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Node2Txt.MaxLength = 9
        Me.Node2Txt.Name = "Node2Txt"
        Me.Node2Txt.Size = New System.Drawing.Size(165, 22)
        Me.Node2Txt.TabIndex = 1
        '
        'Node1Txt
        '
        Me.Node1Txt.Location = New System.Drawing.Point(7, 47)
        Me.Node1Txt.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Node1Txt.MaxLength = 9
        Me.Node1Txt.Name = "Node1Txt"
        Me.Node1Txt.Size = New System.Drawing.Size(167, 22)
        Me.Node1Txt.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(392, 81)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(189, 17)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "9 Char Max (Including -SSID)"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 81)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(195, 17)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "WinLink CallSign [SSID If Any]"
        '
        'BbsCallSignTxt
        '
        Me.BbsCallSignTxt.Location = New System.Drawing.Point(212, 78)
        Me.BbsCallSignTxt.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.BbsCallSignTxt.MaxLength = 9
        Me.BbsCallSignTxt.Name = "BbsCallSignTxt"
        Me.BbsCallSignTxt.Size = New System.Drawing.Size(171, 22)
        Me.BbsCallSignTxt.TabIndex = 10
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.DigiesOpt)
        Me.GroupBox1.Controls.Add(Me.NodesOpt)
        Me.GroupBox1.Controls.Add(Me.FlexOpt)
        Me.GroupBox1.Controls.Add(Me.DirectOpt)
        Me.GroupBox1.Location = New System.Drawing.Point(32, 124)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox1.Size = New System.Drawing.Size(544, 97)
        Me.GroupBox1.TabIndex = 9
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Type of WinLink Connection"
        '
        'DigiesOpt
        '
        Me.DigiesOpt.Appearance = System.Windows.Forms.Appearance.Button
        Me.DigiesOpt.Location = New System.Drawing.Point(432, 38)
        Me.DigiesOpt.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.DigiesOpt.Name = "DigiesOpt"
        Me.DigiesOpt.Size = New System.Drawing.Size(68, 28)
        Me.DigiesOpt.TabIndex = 3
        Me.DigiesOpt.Text = "Digies"
        Me.DigiesOpt.UseVisualStyleBackColor = True
        '
        'NodesOpt
        '
        Me.NodesOpt.Appearance = System.Windows.Forms.Appearance.Button
        Me.NodesOpt.Location = New System.Drawing.Point(301, 38)
        Me.NodesOpt.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.NodesOpt.Name = "NodesOpt"
        Me.NodesOpt.Size = New System.Drawing.Size(68, 28)
        Me.NodesOpt.TabIndex = 2
        Me.NodesOpt.Text = "Nodes"
        Me.NodesOpt.UseVisualStyleBackColor = True
        '
        'FlexOpt
        '
        Me.FlexOpt.Appearance = System.Windows.Forms.Appearance.Button
        Me.FlexOpt.Location = New System.Drawing.Point(151, 38)
        Me.FlexOpt.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.FlexOpt.Name = "FlexOpt"
        Me.FlexOpt.Size = New System.Drawing.Size(68, 28)
        Me.FlexOpt.TabIndex = 1
        Me.FlexOpt.Text = "Flexnet"
        Me.FlexOpt.UseVisualStyleBackColor = True
        '
        'DirectOpt
        '
        Me.DirectOpt.Appearance = System.Windows.Forms.Appearance.Button
        Me.DirectOpt.Checked = True
        Me.DirectOpt.CheckState = System.Windows.Forms.CheckState.Checked
        Me.DirectOpt.Location = New System.Drawing.Point(21, 37)
        Me.DirectOpt.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.DirectOpt.Name = "DirectOpt"
        Me.DirectOpt.Size = New System.Drawing.Size(68, 28)
        Me.DirectOpt.TabIndex = 0
        Me.DirectOpt.Text = "Direct"
        Me.DirectOpt.UseVisualStyleBackColor = True
        '
        'WinLinkFrm
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(612, 695)
        Me.ControlBox = False
        Me.Controls.Add(Me.NodePromptGrpBox)
        Me.Controls.Add(Me.NDisCmdGrpBox)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.InsLbl)
        Me.Controls.Add(Me.NodesGrpBox)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.BbsCallSignTxt)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "WinLinkFrm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "WinLinkFrm"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.NodePromptGrpBox.ResumeLayout(False)
        Me.NodePromptGrpBox.PerformLayout()
        Me.NDisCmdGrpBox.ResumeLayout(False)
        Me.NDisCmdGrpBox.PerformLayout()
        Me.NodesGrpBox.ResumeLayout(False)
        Me.NodesGrpBox.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents NodePromptGrpBox As System.Windows.Forms.GroupBox
    Friend WithEvents NodeProm5Txt As System.Windows.Forms.TextBox
    Friend WithEvents NodeProm4Txt As System.Windows.Forms.TextBox
    Friend WithEvents NodeProm3Txt As System.Windows.Forms.TextBox
    Friend WithEvents NodeProm2Txt As System.Windows.Forms.TextBox
    Friend WithEvents NodeProm1Txt As System.Windows.Forms.TextBox
    Friend WithEvents NDisCmdGrpBox As System.Windows.Forms.GroupBox
    Friend WithEvents NodeDisCmd5Txt As System.Windows.Forms.TextBox
    Friend WithEvents NodeDisCmd4Txt As System.Windows.Forms.TextBox
    Friend WithEvents NodeDisCmd3Txt As System.Windows.Forms.TextBox
    Friend WithEvents NodeDisCmd2Txt As System.Windows.Forms.TextBox
    Friend WithEvents NodeDisCmd1Txt As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents InsLbl As System.Windows.Forms.Label
    Friend WithEvents NodesGrpBox As System.Windows.Forms.GroupBox
    Friend WithEvents Node5Txt As System.Windows.Forms.TextBox
    Friend WithEvents Node4Txt As System.Windows.Forms.TextBox
    Friend WithEvents Node3Txt As System.Windows.Forms.TextBox
    Friend WithEvents Node2Txt As System.Windows.Forms.TextBox
    Friend WithEvents Node1Txt As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents BbsCallSignTxt As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents DigiesOpt As System.Windows.Forms.CheckBox
    Friend WithEvents NodesOpt As System.Windows.Forms.CheckBox
    Friend WithEvents FlexOpt As System.Windows.Forms.CheckBox
    Friend WithEvents DirectOpt As System.Windows.Forms.CheckBox
End Class
