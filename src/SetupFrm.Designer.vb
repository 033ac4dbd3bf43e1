<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SetupFrm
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.CallSignTxt = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.AliasTxt = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.HierAddTxt = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.XflowTxt = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.EchoTxt = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.ComPortCombo = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.BitsCombo = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.ParityCombo = New System.Windows.Forms.ComboBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.StopBitsCombo = New System.Windows.Forms.ComboBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.BbsConCmdTxt = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.NodeDisCmdTxt = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.NodePromptTxt = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.WinConCmdTxt = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.WinNodeDisTxt = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.WinNodePromptTxt = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.GateConCmdTxt = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.GateDisCmdTxt = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.GateNodePromptTxt = New System.Windows.Forms.TextBox
        Me.BbsCmd = New System.Windows.Forms.Button
        Me.WinLinkCmd = New System.Windows.Forms.Button
        Me.GateWayCmd = New System.Windows.Forms.Button
        Me.AgwCmd = New System.Windows.Forms.Button
        Me.OkCmd = New System.Windows.Forms.Button
        Me.CancelCmd = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Station Call Sign"
        '
        'CallSignTxt
        '
        Me.CallSignTxt.Location = New System.Drawing.Point(150, 12)
        Me.CallSignTxt.Name = "CallSignTxt"
        Me.CallSignTxt.Size = New System.Drawing.Size(200, 20)
        Me.CallSignTxt.TabIndex = 1
        Me.CallSignTxt.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 43)
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Station Alias"
        '
        'AliasTxt
        '
        Me.AliasTxt.Location = New System.Drawing.Point(150, 40)
        Me.AliasTxt.Name = "AliasTxt"
        Me.AliasTxt.Size = New System.Drawing.Size(200, 20)
        Me.AliasTxt.TabIndex = 3
        Me.AliasTxt.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 71)
        Me.Label3.Name = "Label3"
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Hierarchical Address"
        '
        'HierAddTxt
        '
        Me.HierAddTxt.Location = New System.Drawing.Point(150, 68)
        Me.HierAddTxt.Name = "HierAddTxt"
        Me.HierAddTxt.Size = New System.Drawing.Size(200, 20)
        Me.HierAddTxt.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 99)
        Me.Label4.Name = "Label4"
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "XFLOW Command"
        '
        'XflowTxt
        '
        Me.XflowTxt.Location = New System.Drawing.Point(150, 96)
        Me.XflowTxt.Name = "XflowTxt"
        Me.XflowTxt.Size = New System.Drawing.Size(200, 20)
        Me.XflowTxt.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 127)
        Me.Label5.Name = "Label5"
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "ECHO Command"
        '
        'EchoTxt
        '
        Me.EchoTxt.Location = New System.Drawing.Point(150, 124)
        Me.EchoTxt.Name = "EchoTxt"
        Me.EchoTxt.Size = New System.Drawing.Size(200, 20)
        Me.EchoTxt.TabIndex = 9
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 155)
        Me.Label6.Name = "Label6"
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Com Port"
        '
        'ComPortCombo
        '
        Me.ComPortCombo.Location = New System.Drawing.Point(150, 152)
        Me.ComPortCombo.Name = "ComPortCombo"
        Me.ComPortCombo.Size = New System.Drawing.Size(200, 20)
        Me.ComPortCombo.TabIndex = 11
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 183)
        Me.Label7.Name = "Label7"
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Bits"
        '
        'BitsCombo
        '
        Me.BitsCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.BitsCombo.Items.AddRange(New Object() {"5", "6", "7", "8"})
        Me.BitsCombo.Location = New System.Drawing.Point(150, 180)
        Me.BitsCombo.Name = "BitsCombo"
        Me.BitsCombo.Size = New System.Drawing.Size(200, 20)
        Me.BitsCombo.TabIndex = 13
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(12, 211)
        Me.Label8.Name = "Label8"
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "Parity"
        '
        'ParityCombo
        '
        Me.ParityCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ParityCombo.Items.AddRange(New Object() {"None", "Even", "Odd", "Mark", "Space"})
        Me.ParityCombo.Location = New System.Drawing.Point(150, 208)
        Me.ParityCombo.Name = "ParityCombo"
        Me.ParityCombo.Size = New System.Drawing.Size(200, 20)
        Me.ParityCombo.TabIndex = 15
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(12, 239)
        Me.Label9.Name = "Label9"
        Me.Label9.TabIndex = 16
        Me.Label9.Text = "Stop Bits"
        '
        'StopBitsCombo
        '
        Me.StopBitsCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.StopBitsCombo.Items.AddRange(New Object() {"One", "One Point Five", "Two"})
        Me.StopBitsCombo.Location = New System.Drawing.Point(150, 236)
        Me.StopBitsCombo.Name = "StopBitsCombo"
        Me.StopBitsCombo.Size = New System.Drawing.Size(200, 20)
        Me.StopBitsCombo.TabIndex = 17
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(380, 15)
        Me.Label10.Name = "Label10"
        Me.Label10.TabIndex = 18
        Me.Label10.Text = "BBS Connect"
        '
        'BbsConCmdTxt
        '
        Me.BbsConCmdTxt.Location = New System.Drawing.Point(540, 12)
        Me.BbsConCmdTxt.Name = "BbsConCmdTxt"
        Me.BbsConCmdTxt.ReadOnly = True
        Me.BbsConCmdTxt.Size = New System.Drawing.Size(252, 20)
        Me.BbsConCmdTxt.TabIndex = 19
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(380, 43)
        Me.Label11.Name = "Label11"
        Me.Label11.TabIndex = 20
        Me.Label11.Text = "BBS Node Disconnect"
        '
        'NodeDisCmdTxt
        '
        Me.NodeDisCmdTxt.Location = New System.Drawing.Point(540, 40)
        Me.NodeDisCmdTxt.Name = "NodeDisCmdTxt"
        Me.NodeDisCmdTxt.ReadOnly = True
        Me.NodeDisCmdTxt.Size = New System.Drawing.Size(252, 20)
        Me.NodeDisCmdTxt.TabIndex = 21
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(380, 71)
        Me.Label12.Name = "Label12"
        Me.Label12.TabIndex = 22
        Me.Label12.Text = "BBS Node Prompt"
        '
        'NodePromptTxt
        '
        Me.NodePromptTxt.Location = New System.Drawing.Point(540, 68)
        Me.NodePromptTxt.Name = "NodePromptTxt"
        Me.NodePromptTxt.ReadOnly = True
        Me.NodePromptTxt.Size = New System.Drawing.Size(252, 20)
        Me.NodePromptTxt.TabIndex = 23
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(380, 99)
        Me.Label13.Name = "Label13"
        Me.Label13.TabIndex = 24
        Me.Label13.Text = "WinLink Connect"
        '
        'WinConCmdTxt
        '
        Me.WinConCmdTxt.Location = New System.Drawing.Point(540, 96)
        Me.WinConCmdTxt.Name = "WinConCmdTxt"
        Me.WinConCmdTxt.ReadOnly = True
        Me.WinConCmdTxt.Size = New System.Drawing.Size(252, 20)
        Me.WinConCmdTxt.TabIndex = 25
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(380, 127)
        Me.Label14.Name = "Label14"
        Me.Label14.TabIndex = 26
        Me.Label14.Text = "WinLink Node Disconnect"
        '
        'WinNodeDisTxt
        '
        Me.WinNodeDisTxt.Location = New System.Drawing.Point(540, 124)
        Me.WinNodeDisTxt.Name = "WinNodeDisTxt"
        Me.WinNodeDisTxt.ReadOnly = True
        Me.WinNodeDisTxt.Size = New System.Drawing.Size(252, 20)
        Me.WinNodeDisTxt.TabIndex = 27
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(380, 155)
        Me.Label15.Name = "Label15"
        Me.Label15.TabIndex = 28
        Me.Label15.Text = "WinLink Node Prompt"
        '
        'WinNodePromptTxt
        '
        Me.WinNodePromptTxt.Location = New System.Drawing.Point(540, 152)
        Me.WinNodePromptTxt.Name = "WinNodePromptTxt"
        Me.WinNodePromptTxt.ReadOnly = True
        Me.WinNodePromptTxt.Size = New System.Drawing.Size(252, 20)
        Me.WinNodePromptTxt.TabIndex = 29
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(380, 183)
        Me.Label16.Name = "Label16"
        Me.Label16.TabIndex = 30
        Me.Label16.Text = "GateWay Connect"
        '
        'GateConCmdTxt
        '
        Me.GateConCmdTxt.Location = New System.Drawing.Point(540, 180)
        Me.GateConCmdTxt.Name = "GateConCmdTxt"
        Me.GateConCmdTxt.ReadOnly = True
        Me.GateConCmdTxt.Size = New System.Drawing.Size(252, 20)
        Me.GateConCmdTxt.TabIndex = 31
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(380, 211)
        Me.Label17.Name = "Label17"
        Me.Label17.TabIndex = 32
        Me.Label17.Text = "GateWay Node Disconnect"
        '
        'GateDisCmdTxt
        '
        Me.GateDisCmdTxt.Location = New System.Drawing.Point(540, 208)
        Me.GateDisCmdTxt.Name = "GateDisCmdTxt"
        Me.GateDisCmdTxt.ReadOnly = True
        Me.GateDisCmdTxt.Size = New System.Drawing.Size(252, 20)
        Me.GateDisCmdTxt.TabIndex = 33
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(380, 239)
        Me.Label18.Name = "Label18"
        Me.Label18.TabIndex = 34
        Me.Label18.Text = "GateWay Node Prompt"
        '
        'GateNodePromptTxt
        '
        Me.GateNodePromptTxt.Location = New System.Drawing.Point(540, 236)
        Me.GateNodePromptTxt.Name = "GateNodePromptTxt"
        Me.GateNodePromptTxt.ReadOnly = True
        Me.GateNodePromptTxt.Size = New System.Drawing.Size(252, 20)
        Me.GateNodePromptTxt.TabIndex = 35
        '
        'BbsCmd
        '
        Me.BbsCmd.Location = New System.Drawing.Point(12, 276)
        Me.BbsCmd.Name = "BbsCmd"
        Me.BbsCmd.Size = New System.Drawing.Size(90, 24)
        Me.BbsCmd.TabIndex = 36
        Me.BbsCmd.Text = "BBS..."
        Me.BbsCmd.UseVisualStyleBackColor = True
        '
        'WinLinkCmd
        '
        Me.WinLinkCmd.Location = New System.Drawing.Point(110, 276)
        Me.WinLinkCmd.Name = "WinLinkCmd"
        Me.WinLinkCmd.Size = New System.Drawing.Size(90, 24)
        Me.WinLinkCmd.TabIndex = 37
        Me.WinLinkCmd.Text = "WinLink..."
        Me.WinLinkCmd.UseVisualStyleBackColor = True
        '
        'GateWayCmd
        '
        Me.GateWayCmd.Location = New System.Drawing.Point(208, 276)
        Me.GateWayCmd.Name = "GateWayCmd"
        Me.GateWayCmd.Size = New System.Drawing.Size(90, 24)
        Me.GateWayCmd.TabIndex = 38
        Me.GateWayCmd.Text = "GateWay..."
        Me.GateWayCmd.UseVisualStyleBackColor = True
        '
        'AgwCmd
        '
        Me.AgwCmd.Location = New System.Drawing.Point(306, 276)
        Me.AgwCmd.Name = "AgwCmd"
        Me.AgwCmd.Size = New System.Drawing.Size(90, 24)
        Me.AgwCmd.TabIndex = 39
        Me.AgwCmd.Text = "AGW..."
        Me.AgwCmd.UseVisualStyleBackColor = True
        '
        'OkCmd
        '
        Me.OkCmd.Location = New System.Drawing.Point(606, 276)
        Me.OkCmd.Name = "OkCmd"
        Me.OkCmd.Size = New System.Drawing.Size(90, 24)
        Me.OkCmd.TabIndex = 40
        Me.OkCmd.Text = "Ok"
        Me.OkCmd.UseVisualStyleBackColor = True
        '
        'CancelCmd
        '
        Me.CancelCmd.Location = New System.Drawing.Point(704, 276)
        Me.CancelCmd.Name = "CancelCmd"
        Me.CancelCmd.Size = New System.Drawing.Size(90, 24)
        Me.CancelCmd.TabIndex = 41
        Me.CancelCmd.Text = "Cancel"
        Me.CancelCmd.UseVisualStyleBackColor = True
        '
        'SetupFrm
        '
        Me.AcceptButton = Me.OkCmd
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CancelCmd
        Me.ClientSize = New System.Drawing.Size(806, 312)
        Me.Controls.Add(Me.CancelCmd)
        Me.Controls.Add(Me.OkCmd)
        Me.Controls.Add(Me.AgwCmd)
        Me.Controls.Add(Me.GateWayCmd)
        Me.Controls.Add(Me.WinLinkCmd)
        Me.Controls.Add(Me.BbsCmd)
        Me.Controls.Add(Me.GateNodePromptTxt)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.GateDisCmdTxt)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.GateConCmdTxt)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.WinNodePromptTxt)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.WinNodeDisTxt)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.WinConCmdTxt)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.NodePromptTxt)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.NodeDisCmdTxt)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.BbsConCmdTxt)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.StopBitsCombo)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.ParityCombo)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.BitsCombo)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.ComPortCombo)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.EchoTxt)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.XflowTxt)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.HierAddTxt)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.AliasTxt)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.CallSignTxt)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SetupFrm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "BelvaRo Setup Form"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CallSignTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents AliasTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents HierAddTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents XflowTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents EchoTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ComPortCombo As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents BitsCombo As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ParityCombo As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents StopBitsCombo As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents BbsConCmdTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents NodeDisCmdTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents NodePromptTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents WinConCmdTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents WinNodeDisTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents WinNodePromptTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents GateConCmdTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents GateDisCmdTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents GateNodePromptTxt As System.Windows.Forms.TextBox
    Friend WithEvents BbsCmd As System.Windows.Forms.Button
    Friend WithEvents WinLinkCmd As System.Windows.Forms.Button
    Friend WithEvents GateWayCmd As System.Windows.Forms.Button
    Friend WithEvents AgwCmd As System.Windows.Forms.Button
    Friend WithEvents OkCmd As System.Windows.Forms.Button
    Friend WithEvents CancelCmd As System.Windows.Forms.Button
End Class
