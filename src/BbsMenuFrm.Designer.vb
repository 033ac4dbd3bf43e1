<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BbsMenuFrm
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
        Me.SaveCmd = New System.Windows.Forms.Button
        Me.CancelCmd = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.BbsPromptTxt = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.ListMineTxt = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.SendMsgTxt = New System.Windows.Forms.TextBox
        Me.OpenCmd = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.RemMyMsgTxt = New System.Windows.Forms.TextBox
        Me.HelpCmd = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.ReadMsgTxt = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.EndOFMsgTxt = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.MsgNumTxt = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.BbsIdTxt = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.SendSubTxt = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.EnterBodyTxt = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.FromTxt = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.ToTxt = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.DateTimeTxt = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.SubjectTxt = New System.Windows.Forms.TextBox
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.CloseCmd = New System.Windows.Forms.Button
        Me.Label15 = New System.Windows.Forms.Label
        Me.BbsDisTxt = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.SendBullTxt = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'SaveCmd
        '
        Me.SaveCmd.Location = New System.Drawing.Point(235, 505)
        Me.SaveCmd.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.SaveCmd.Name = "SaveCmd"
        Me.SaveCmd.Size = New System.Drawing.Size(100, 28)
        Me.SaveCmd.TabIndex = 0
        Me.SaveCmd.Text = "Save"
        Me.SaveCmd.UseVisualStyleBackColor = True
        '
        'CancelCmd
        '
        Me.CancelCmd.Location = New System.Drawing.Point(451, 505)
        Me.CancelCmd.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.CancelCmd.Name = "CancelCmd"
        Me.CancelCmd.Size = New System.Drawing.Size(100, 28)
        Me.CancelCmd.TabIndex = 1
        Me.CancelCmd.Text = "Cancel"
        Me.CancelCmd.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 38)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(84, 17)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "BBS Prompt"
        '
        'BbsPromptTxt
        '
        Me.BbsPromptTxt.Location = New System.Drawing.Point(145, 34)
        Me.BbsPromptTxt.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.BbsPromptTxt.Name = "BbsPromptTxt"
        Me.BbsPromptTxt.Size = New System.Drawing.Size(417, 22)
        Me.BbsPromptTxt.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 66)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 17)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "List Mine Cmd"
        '
        'ListMineTxt
        '
        Me.ListMineTxt.Location = New System.Drawing.Point(145, 63)
        Me.ListMineTxt.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ListMineTxt.Name = "ListMineTxt"
        Me.ListMineTxt.Size = New System.Drawing.Size(417, 22)
        Me.ListMineTxt.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(16, 95)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(194, 17)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Send Personal Message Cmd"
        '
        'SendMsgTxt
        '
        Me.SendMsgTxt.Location = New System.Drawing.Point(219, 91)
        Me.SendMsgTxt.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.SendMsgTxt.Name = "SendMsgTxt"
        Me.SendMsgTxt.Size = New System.Drawing.Size(345, 22)
        Me.SendMsgTxt.TabIndex = 7
        '
        'OpenCmd
        '
        Me.OpenCmd.Location = New System.Drawing.Point(19, 505)
        Me.OpenCmd.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.OpenCmd.Name = "OpenCmd"
        Me.OpenCmd.Size = New System.Drawing.Size(100, 28)
        Me.OpenCmd.TabIndex = 8
        Me.OpenCmd.Text = "Open"
        Me.OpenCmd.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(16, 122)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(182, 17)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Remove My Messages Cmd"
        '
        'RemMyMsgTxt
        '
        Me.RemMyMsgTxt.Location = New System.Drawing.Point(219, 118)
        Me.RemMyMsgTxt.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.RemMyMsgTxt.Name = "RemMyMsgTxt"
        Me.RemMyMsgTxt.Size = New System.Drawing.Size(344, 22)
        Me.RemMyMsgTxt.TabIndex = 10
        '
        'HelpCmd
        '
        Me.HelpCmd.Location = New System.Drawing.Point(343, 505)
        Me.HelpCmd.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.HelpCmd.Name = "HelpCmd"
        Me.HelpCmd.Size = New System.Drawing.Size(100, 28)
        Me.HelpCmd.TabIndex = 11
        Me.HelpCmd.Text = "Help"
        Me.HelpCmd.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(16, 149)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(142, 17)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "Read Messages Cmd"
        '
        'ReadMsgTxt
        '
        Me.ReadMsgTxt.Location = New System.Drawing.Point(219, 145)
        Me.ReadMsgTxt.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ReadMsgTxt.Name = "ReadMsgTxt"
        Me.ReadMsgTxt.Size = New System.Drawing.Size(344, 22)
        Me.ReadMsgTxt.TabIndex = 13
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(17, 235)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(152, 17)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "End Message Identifier"
        '
        'EndOFMsgTxt
        '
        Me.EndOFMsgTxt.Location = New System.Drawing.Point(219, 231)
        Me.EndOFMsgTxt.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.EndOFMsgTxt.Name = "EndOFMsgTxt"
        Me.EndOFMsgTxt.Size = New System.Drawing.Size(344, 22)
        Me.EndOFMsgTxt.TabIndex = 15
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(16, 265)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(158, 17)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "Message Number Label"
        '
        'MsgNumTxt
        '
        Me.MsgNumTxt.Location = New System.Drawing.Point(219, 261)
        Me.MsgNumTxt.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MsgNumTxt.Name = "MsgNumTxt"
        Me.MsgNumTxt.Size = New System.Drawing.Size(344, 22)
        Me.MsgNumTxt.TabIndex = 17
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(16, 11)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(118, 17)
        Me.Label8.TabIndex = 18
        Me.Label8.Text = "BBS Identification"
        '
        'BbsIdTxt
        '
        Me.BbsIdTxt.Location = New System.Drawing.Point(145, 7)
        Me.BbsIdTxt.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.BbsIdTxt.Name = "BbsIdTxt"
        Me.BbsIdTxt.Size = New System.Drawing.Size(417, 22)
        Me.BbsIdTxt.TabIndex = 19
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(16, 294)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(141, 17)
        Me.Label9.TabIndex = 20
        Me.Label9.Text = "Send Subject Prompt"
        '
        'SendSubTxt
        '
        Me.SendSubTxt.Location = New System.Drawing.Point(219, 290)
        Me.SendSubTxt.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.SendSubTxt.Name = "SendSubTxt"
        Me.SendSubTxt.Size = New System.Drawing.Size(344, 22)
        Me.SendSubTxt.TabIndex = 21
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(215, 319)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(138, 17)
        Me.Label10.TabIndex = 22
        Me.Label10.Text = "Body Of Msg Prompt"
        '
        'EnterBodyTxt
        '
        Me.EnterBodyTxt.Location = New System.Drawing.Point(20, 338)
        Me.EnterBodyTxt.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.EnterBodyTxt.Name = "EnterBodyTxt"
        Me.EnterBodyTxt.Size = New System.Drawing.Size(544, 22)
        Me.EnterBodyTxt.TabIndex = 23
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(16, 375)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(79, 17)
        Me.Label11.TabIndex = 24
        Me.Label11.Text = "From Label"
        '
        'FromTxt
        '
        Me.FromTxt.Location = New System.Drawing.Point(145, 372)
        Me.FromTxt.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.FromTxt.Name = "FromTxt"
        Me.FromTxt.Size = New System.Drawing.Size(417, 22)
        Me.FromTxt.TabIndex = 25
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(16, 404)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(64, 17)
        Me.Label12.TabIndex = 26
        Me.Label12.Text = "To Label"
        '
        'ToTxt
        '
        Me.ToTxt.Location = New System.Drawing.Point(145, 400)
        Me.ToTxt.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ToTxt.Name = "ToTxt"
        Me.ToTxt.Size = New System.Drawing.Size(417, 22)
        Me.ToTxt.TabIndex = 27
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(16, 431)
        Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(107, 17)
        Me.Label13.TabIndex = 28
        Me.Label13.Text = "Date/time Label"
        '
        'DateTimeTxt
        '
        Me.DateTimeTxt.Location = New System.Drawing.Point(145, 427)
        Me.DateTimeTxt.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.DateTimeTxt.Name = "DateTimeTxt"
        Me.DateTimeTxt.Size = New System.Drawing.Size(419, 22)
        Me.DateTimeTxt.TabIndex = 29
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(16, 459)
        Me.Label14.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(74, 17)
        Me.Label14.TabIndex = 30
        Me.Label14.Text = "SubjectTxt"
        '
        'SubjectTxt
        '
        Me.SubjectTxt.Location = New System.Drawing.Point(145, 455)
        Me.SubjectTxt.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.SubjectTxt.Name = "SubjectTxt"
        Me.SubjectTxt.Size = New System.Drawing.Size(417, 22)
        Me.SubjectTxt.TabIndex = 31
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'CloseCmd
        '
        Me.CloseCmd.Location = New System.Drawing.Point(127, 505)
        Me.CloseCmd.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.CloseCmd.Name = "CloseCmd"
        Me.CloseCmd.Size = New System.Drawing.Size(100, 28)
        Me.CloseCmd.TabIndex = 32
        Me.CloseCmd.Text = "Close"
        Me.CloseCmd.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(16, 206)
        Me.Label15.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(141, 17)
        Me.Label15.TabIndex = 33
        Me.Label15.Text = "BBS Disconnect Cmd"
        '
        'BbsDisTxt
        '
        Me.BbsDisTxt.Location = New System.Drawing.Point(219, 202)
        Me.BbsDisTxt.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.BbsDisTxt.Name = "BbsDisTxt"
        Me.BbsDisTxt.Size = New System.Drawing.Size(345, 22)
        Me.BbsDisTxt.TabIndex = 34
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(16, 176)
        Me.Label16.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(123, 17)
        Me.Label16.TabIndex = 35
        Me.Label16.Text = "Send Bulletin Cmd"
        '
        'SendBullTxt
        '
        Me.SendBullTxt.Location = New System.Drawing.Point(220, 172)
        Me.SendBullTxt.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.SendBullTxt.Name = "SendBullTxt"
        Me.SendBullTxt.Size = New System.Drawing.Size(343, 22)
        Me.SendBullTxt.TabIndex = 36
        '
        'BbsMenuFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(580, 555)
        Me.ControlBox = False
        Me.Controls.Add(Me.SendBullTxt)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.BbsDisTxt)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.CloseCmd)
        Me.Controls.Add(Me.SubjectTxt)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.DateTimeTxt)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.ToTxt)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.FromTxt)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.EnterBodyTxt)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.SendSubTxt)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.BbsIdTxt)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.MsgNumTxt)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.EndOFMsgTxt)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.ReadMsgTxt)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.HelpCmd)
        Me.Controls.Add(Me.RemMyMsgTxt)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.OpenCmd)
        Me.Controls.Add(Me.SendMsgTxt)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ListMineTxt)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.BbsPromptTxt)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CancelCmd)
        Me.Controls.Add(Me.SaveCmd)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "BbsMenuFrm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Define Edit BBS"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SaveCmd As System.Windows.Forms.Button
    Friend WithEvents CancelCmd As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents BbsPromptTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ListMineTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents SendMsgTxt As System.Windows.Forms.TextBox
    Friend WithEvents OpenCmd As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents RemMyMsgTxt As System.Windows.Forms.TextBox
    Friend WithEvents HelpCmd As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ReadMsgTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents EndOFMsgTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents MsgNumTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents BbsIdTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents SendSubTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents EnterBodyTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents FromTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents ToTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents DateTimeTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents SubjectTxt As System.Windows.Forms.TextBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents CloseCmd As System.Windows.Forms.Button
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents BbsDisTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents SendBullTxt As System.Windows.Forms.TextBox
End Class
