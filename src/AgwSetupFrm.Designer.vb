<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AgwSetupFrm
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
        Me.OkCmd = New System.Windows.Forms.Button
        Me.CancelCmd = New System.Windows.Forms.Button
        Me.AgwIpAddTxt = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.AgwPortNumTxt = New System.Windows.Forms.MaskedTextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.AgwIpPortTxt = New System.Windows.Forms.MaskedTextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.BeaconTxt = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.AgwBtime = New System.Windows.Forms.NumericUpDown
        CType(Me.AgwBtime, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OkCmd
        '
        Me.OkCmd.Location = New System.Drawing.Point(341, 215)
        Me.OkCmd.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.OkCmd.Name = "OkCmd"
        Me.OkCmd.Size = New System.Drawing.Size(100, 28)
        Me.OkCmd.TabIndex = 0
        Me.OkCmd.Text = "Ok"
        Me.OkCmd.UseVisualStyleBackColor = True
        '
        'CancelCmd
        '
        Me.CancelCmd.Location = New System.Drawing.Point(341, 251)
        Me.CancelCmd.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.CancelCmd.Name = "CancelCmd"
        Me.CancelCmd.Size = New System.Drawing.Size(100, 28)
        Me.CancelCmd.TabIndex = 1
        Me.CancelCmd.Text = "Cancel"
        Me.CancelCmd.UseVisualStyleBackColor = True
        '
        'AgwIpAddTxt
        '
        Me.AgwIpAddTxt.Location = New System.Drawing.Point(164, 7)
        Me.AgwIpAddTxt.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.AgwIpAddTxt.Name = "AgwIpAddTxt"
        Me.AgwIpAddTxt.Size = New System.Drawing.Size(120, 22)
        Me.AgwIpAddTxt.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 11)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(69, 17)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "IP Addres"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 39)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 17)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Port Number"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(16, 70)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(125, 17)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "AGW Port Number"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Location = New System.Drawing.Point(4, 166)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(316, 121)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Changes made to the above parameters will only" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "effect this session of BelvaRo. When you shut" & _
            " " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "down BelvaRo the AGW Prarameters of " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "127.0.0.1" & _
            Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "8000" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "1" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "will again be used."
        '
        'AgwPortNumTxt
        '
        Me.AgwPortNumTxt.Location = New System.Drawing.Point(164, 66)
        Me.AgwPortNumTxt.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.AgwPortNumTxt.Mask = "00"
        Me.AgwPortNumTxt.Name = "AgwPortNumTxt"
        Me.AgwPortNumTxt.Size = New System.Drawing.Size(23, 22)
        Me.AgwPortNumTxt.TabIndex = 9
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(211, 70)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(193, 17)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "1-15 only. Port 1 would be 1_"
        '
        'AgwIpPortTxt
        '
        Me.AgwIpPortTxt.Location = New System.Drawing.Point(164, 36)
        Me.AgwIpPortTxt.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.AgwIpPortTxt.Mask = "0000"
        Me.AgwIpPortTxt.Name = "AgwIpPortTxt"
        Me.AgwIpPortTxt.Size = New System.Drawing.Size(39, 22)
        Me.AgwIpPortTxt.TabIndex = 11
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(16, 98)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(87, 17)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "Beacon Text"
        '
        'BeaconTxt
        '
        Me.BeaconTxt.Location = New System.Drawing.Point(164, 95)
        Me.BeaconTxt.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.BeaconTxt.Name = "BeaconTxt"
        Me.BeaconTxt.Size = New System.Drawing.Size(276, 22)
        Me.BeaconTxt.TabIndex = 13
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(16, 130)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(121, 17)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "Beacon Time Min."
        '
        'AgwBtime
        '
        Me.AgwBtime.Location = New System.Drawing.Point(164, 128)
        Me.AgwBtime.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.AgwBtime.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.AgwBtime.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.AgwBtime.Name = "AgwBtime"
        Me.AgwBtime.Size = New System.Drawing.Size(53, 22)
        Me.AgwBtime.TabIndex = 15
        Me.AgwBtime.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'AgwSetupFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(457, 316)
        Me.ControlBox = False
        Me.Controls.Add(Me.AgwBtime)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.BeaconTxt)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.AgwIpPortTxt)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.AgwPortNumTxt)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.AgwIpAddTxt)
        Me.Controls.Add(Me.CancelCmd)
        Me.Controls.Add(Me.OkCmd)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AgwSetupFrm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "BelvaRo AGW Setup"
        CType(Me.AgwBtime, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OkCmd As System.Windows.Forms.Button
    Friend WithEvents CancelCmd As System.Windows.Forms.Button
    Friend WithEvents AgwIpAddTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents AgwPortNumTxt As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents AgwIpPortTxt As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents BeaconTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents AgwBtime As System.Windows.Forms.NumericUpDown
End Class
