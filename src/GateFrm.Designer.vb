<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GateFrm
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.NodePromptGrpBox = New System.Windows.Forms.GroupBox
        Me.NodeProm5Txt = New System.Windows.Forms.TextBox
        Me.NodeProm4Txt = New System.Windows.Forms.TextBox
        Me.NodeProm3Txt = New System.Windows.Forms.TextBox
        Me.NodeProm2Txt = New System.Windows.Forms.TextBox
        Me.NodeProm1Txt = New System.Windows.Forms.TextBox
        Me.NDisCmdGrpBox = New System.Windows.Forms.GroupBox
        Me.NodeDisCmd5Txt = New System.Windows.Forms.TextBox
        Me.NodeDisCmd4Txt = New System.Windows.Forms.TextBox
        Me.NodeDisCmd3Txt = New System.Windows.Forms.TextBox
        Me.NodeDisCmd2Txt = New System.Windows.Forms.TextBox
        Me.NodeDisCmd1Txt = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.InsLbl = New System.Windows.Forms.Label
        Me.NodesGrpBox = New System.Windows.Forms.GroupBox
        Me.Node5Txt = New System.Windows.Forms.TextBox
        Me.Node4Txt = New System.Windows.Forms.TextBox
        Me.Node3Txt = New System.Windows.Forms.TextBox
        Me.Node2Txt = New System.Windows.Forms.TextBox
        Me.Node1Txt = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.BbsCallSignTxt = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.DigiesOpt = New System.Windows.Forms.CheckBox
        Me.NodesOpt = New System.Windows.Forms.CheckBox
        Me.FlexOpt = New System.Windows.Forms.CheckBox
        Me.DirectOpt = New System.Windows.Forms.CheckBox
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(301, 515)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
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
        Me.NodePromptGrpBox.Location = New System.Drawing.Point(307, 186)
        Me.NodePromptGrpBox.Name = "NodePromptGrpBox"
        Me.NodePromptGrpBox.Size = New System.Drawing.Size(142, 220)
        Me.NodePromptGrpBox.TabIndex = 17
        Me.NodePromptGrpBox.TabStop = False
        Me.NodePromptGrpBox.Text = "Node Prompts"
        Me.NodePromptGrpBox.Visible = False
        '
        'NodeProm5Txt
        '
        Me.NodeProm5Txt.Enabled = False
        Me.NodeProm5Txt.Location = New System.Drawing.Point(15, 170)
        Me.NodeProm5Txt.Name = "NodeProm5Txt"
        Me.NodeProm5Txt.Size = New System.Drawing.Size(99, 20)
        Me.NodeProm5Txt.TabIndex = 4
        '
        'NodeProm4Txt
        '
        Me.NodeProm4Txt.Enabled = False
        Me.NodeProm4Txt.Location = New System.Drawing.Point(15, 137)
        Me.NodeProm4Txt.Name = "NodeProm4Txt"
        Me.NodeProm4Txt.Size = New System.Drawing.Size(99, 20)
        Me.NodeProm4Txt.TabIndex = 3
        '
        'NodeProm3Txt
        '
        Me.NodeProm3Txt.Enabled = False
        Me.NodeProm3Txt.Location = New System.Drawing.Point(15, 104)
        Me.NodeProm3Txt.Name = "NodeProm3Txt"
        Me.NodeProm3Txt.Size = New System.Drawing.Size(99, 20)
        Me.NodeProm3Txt.TabIndex = 2
        '
        'NodeProm2Txt
        '
        Me.NodeProm2Txt.Enabled = False
        Me.NodeProm2Txt.Location = New System.Drawing.Point(15, 71)
        Me.NodeProm2Txt.Name = "NodeProm2Txt"
        Me.NodeProm2Txt.Size = New System.Drawing.Size(100, 20)
        Me.NodeProm2Txt.TabIndex = 1
        '
        'NodeProm1Txt
        '
        Me.NodeProm1Txt.Enabled = False
        Me.NodeProm1Txt.Location = New System.Drawing.Point(15, 38)
        Me.NodeProm1Txt.Name = "NodeProm1Txt"
        Me.NodeProm1Txt.Size = New System.Drawing.Size(99, 20)
        Me.NodeProm1Txt.TabIndex = 0
        '
        'NDisCmdGrpBox
        '
        Me.NDisCmdGrpBox.Controls.Add(Me.NodeDisCmd5Txt)
        Me.NDisCmdGrpBox.Controls.Add(Me.NodeDisCmd4Txt)
        Me.NDisCmdGrpBox.Controls.Add(Me.NodeDisCmd3Txt)
        Me.NDisCmdGrpBox.Controls.Add(Me.NodeDisCmd2Txt)
        Me.NDisCmdGrpBox.Controls.Add(Me.NodeDisCmd1Txt)
        Me.NDisCmdGrpBox.Location = New System.Drawing.Point(180, 186)
        Me.NDisCmdGrpBox.Name = "NDisCmdGrpBox"
        Me.NDisCmdGrpBox.Size = New System.Drawing.Size(121, 220)
        Me.NDisCmdGrpBox.TabIndex = 25
        Me.NDisCmdGrpBox.TabStop = False
        Me.NDisCmdGrpBox.Text = "Node Disconnect Commands"
        Me.NDisCmdGrpBox.Visible = False
        '
        'NodeDisCmd5Txt
        '
        Me.NodeDisCmd5Txt.Enabled = False
        Me.NodeDisCmd5Txt.Location = New System.Drawing.Point(12, 170)
        Me.NodeDisCmd5Txt.Name = "NodeDisCmd5Txt"
        Me.NodeDisCmd5Txt.Size = New System.Drawing.Size(96, 20)
        Me.NodeDisCmd5Txt.TabIndex = 4
        '
        'NodeDisCmd4Txt
        '
        Me.NodeDisCmd4Txt.Enabled = False
        Me.NodeDisCmd4Txt.Location = New System.Drawing.Point(12, 137)
        Me.NodeDisCmd4Txt.Name = "NodeDisCmd4Txt"
        Me.NodeDisCmd4Txt.Size = New System.Drawing.Size(96, 20)
        Me.NodeDisCmd4Txt.TabIndex = 3
        '
        'NodeDisCmd3Txt
        '
        Me.NodeDisCmd3Txt.Enabled = False
        Me.NodeDisCmd3Txt.Location = New System.Drawing.Point(12, 104)
        Me.NodeDisCmd3Txt.Name = "NodeDisCmd3Txt"
        Me.NodeDisCmd3Txt.Size = New System.Drawing.Size(96, 20)
        Me.NodeDisCmd3Txt.TabIndex = 2
        '
        'NodeDisCmd2Txt
        '
        Me.NodeDisCmd2Txt.Enabled = False
        Me.NodeDisCmd2Txt.Location = New System.Drawing.Point(12, 71)
        Me.NodeDisCmd2Txt.Name = "NodeDisCmd2Txt"
        Me.NodeDisCmd2Txt.Size = New System.Drawing.Size(96, 20)
        Me.NodeDisCmd2Txt.TabIndex = 1
        '
        'NodeDisCmd1Txt
        '
        Me.NodeDisCmd1Txt.Enabled = False
        Me.NodeDisCmd1Txt.Location = New System.Drawing.Point(12, 38)
        Me.NodeDisCmd1Txt.Name = "NodeDisCmd1Txt"
        Me.NodeDisCmd1Txt.Size = New System.Drawing.Size(96, 20)
        Me.NodeDisCmd1Txt.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(127, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(215, 39)
        Me.Label3.TabIndex = 24
        Me.Label3.Text = "Enter GateWay Call Sign." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Note use SSID if needed." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Note 9 characters M" & _
            "ax including - and SSID" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'InsLbl
        '
        Me.InsLbl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.InsLbl.Location = New System.Drawing.Point(33, 425)
        Me.InsLbl.Name = "InsLbl"
        Me.InsLbl.Size = New System.Drawing.Size(416, 83)
        Me.InsLbl.TabIndex = 23
        Me.InsLbl.Text = "Direct connect just enter GateWay Call Sign."
        '
        'NodesGrpBox
        '
        Me.NodesGrpBox.Controls.Add(Me.Node5Txt)
        Me.NodesGrpBox.Controls.Add(Me.Node4Txt)
        Me.NodesGrpBox.Controls.Add(Me.Node3Txt)
        Me.NodesGrpBox.Controls.Add(Me.Node2Txt)
        Me.NodesGrpBox.Controls.Add(Me.Node1Txt)
        Me.NodesGrpBox.Location = New System.Drawing.Point(14, 186)
        Me.NodesGrpBox.Name = "NodesGrpBox"
        Me.NodesGrpBox.Size = New System.Drawing.Size(150, 220)
        Me.NodesGrpBox.TabIndex = 22
        Me.NodesGrpBox.TabStop = False
        Me.NodesGrpBox.Text = "GroupBox2"
        Me.NodesGrpBox.Visible = False
        '
        'Node5Txt
        '
        Me.Node5Txt.Enabled = False
        Me.Node5Txt.Location = New System.Drawing.Point(5, 170)
        Me.Node5Txt.MaxLength = 9
        Me.Node5Txt.Name = "Node5Txt"
        Me.Node5Txt.Size = New System.Drawing.Size(125, 20)
        Me.Node5Txt.TabIndex = 4
        '
        'Node4Txt
        '
        Me.Node4Txt.Enabled = False
        Me.Node4Txt.Location = New System.Drawing.Point(5, 137)
        Me.Node4Txt.MaxLength = 9
        Me.Node4Txt.Name = "Node4Txt"
        Me.Node4Txt.Size = New System.Drawing.Size(125, 20)
        Me.Node4Txt.TabIndex = 3
        '
        'Node3Txt
        '
        Me.Node3Txt.Enabled = False
        Me.Node3Txt.Location = New System.Drawing.Point(6, 104)
        Me.Node3Txt.MaxLength = 9
        Me.Node3Txt.Name = "Node3Txt"
        Me.Node3Txt.Size = New System.Drawing.Size(125, 20)
        Me.Node3Txt.TabIndex = 2
        '
        'Node2Txt
        '
        Me.Node2Txt.Enabled = False
        Me.Node2Txt.Location = New System.Drawing.Point(5, 71)
        Me.Node2Txt.MaxLength = 9
        Me.Node2Txt.Name = "Node2Txt"
        Me.Node2Txt.Size = New System.Drawing.Size(125, 20)
        Me.Node2Txt.TabIndex = 1
        '
        'Node1Txt
        '
        Me.Node1Txt.Location = New System.Drawing.Point(5, 38)
        Me.Node1Txt.MaxLength = 9
        Me.Node1Txt.Name = "Node1Txt"
        Me.Node1Txt.Size = New System.Drawing.Size(126, 20)
        Me.Node1Txt.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(294, 66)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(144, 13)
        Me.Label2.TabIndex = 21
        Me.Label2.Text = "9 Char Max (Including -SSID)"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(2, 66)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(157, 13)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "GateWay CallSign [SSID If Any]"
        '
        'BbsCallSignTxt
        '
        Me.BbsCallSignTxt.Location = New System.Drawing.Point(159, 63)
        Me.BbsCallSignTxt.MaxLength = 9
        Me.BbsCallSignTxt.Name = "BbsCallSignTxt"
        Me.BbsCallSignTxt.Size = New System.Drawing.Size(129, 20)
        Me.BbsCallSignTxt.TabIndex = 19
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.DigiesOpt)
        Me.GroupBox1.Controls.Add(Me.NodesOpt)
        Me.GroupBox1.Controls.Add(Me.FlexOpt)
        Me.GroupBox1.Controls.Add(Me.DirectOpt)
        Me.GroupBox1.Location = New System.Drawing.Point(24, 101)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(408, 79)
        Me.GroupBox1.TabIndex = 18
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Type of GateWay Connection"
        '
        'DigiesOpt
        '
        Me.DigiesOpt.Appearance = System.Windows.Forms.Appearance.Button
        Me.DigiesOpt.Location = New System.Drawing.Point(324, 31)
        Me.DigiesOpt.Name = "DigiesOpt"
        Me.DigiesOpt.Size = New System.Drawing.Size(51, 23)
        Me.DigiesOpt.TabIndex = 3
        Me.DigiesOpt.Text = "Digies"
        Me.DigiesOpt.UseVisualStyleBackColor = True
        '
        'NodesOpt
        '
        Me.NodesOpt.Appearance = System.Windows.Forms.Appearance.Button
        Me.NodesOpt.Location = New System.Drawing.Point(226, 31)
        Me.NodesOpt.Name = "NodesOpt"
        Me.NodesOpt.Size = New System.Drawing.Size(51, 23)
        Me.NodesOpt.TabIndex = 2
        Me.NodesOpt.Text = "Nodes"
        Me.NodesOpt.UseVisualStyleBackColor = True
        '
        'FlexOpt
        '
        Me.FlexOpt.Appearance = System.Windows.Forms.Appearance.Button
        Me.FlexOpt.Location = New System.Drawing.Point(113, 31)
        Me.FlexOpt.Name = "FlexOpt"
        Me.FlexOpt.Size = New System.Drawing.Size(51, 23)
        Me.FlexOpt.TabIndex = 1
        Me.FlexOpt.Text = "Flexnet"
        Me.FlexOpt.UseVisualStyleBackColor = True
        '
        'DirectOpt
        '
        Me.DirectOpt.Appearance = System.Windows.Forms.Appearance.Button
        Me.DirectOpt.Checked = True
        Me.DirectOpt.CheckState = System.Windows.Forms.CheckState.Checked
        Me.DirectOpt.Location = New System.Drawing.Point(16, 30)
        Me.DirectOpt.Name = "DirectOpt"
        Me.DirectOpt.Size = New System.Drawing.Size(51, 23)
        Me.DirectOpt.TabIndex = 0
        Me.DirectOpt.Text = "Direct"
        Me.DirectOpt.UseVisualStyleBackColor = True
        '
        'GateFrm
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(459, 556)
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
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "GateFrm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "GateFrm"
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
