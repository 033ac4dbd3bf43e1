<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConQuestionFrm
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.BBSCmd = New System.Windows.Forms.Button
        Me.WinLinkCmd = New System.Windows.Forms.Button
        Me.GateWayCmd = New System.Windows.Forms.Button
        Me.CanCmd = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(337, 60)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Please pick the type of station that you want" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "to connect to by cl" & _
            "icking on one of the three" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "button choices below."
        '
        'BBSCmd
        '
        Me.BBSCmd.Location = New System.Drawing.Point(4, 74)
        Me.BBSCmd.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.BBSCmd.Name = "BBSCmd"
        Me.BBSCmd.Size = New System.Drawing.Size(100, 28)
        Me.BBSCmd.TabIndex = 1
        Me.BBSCmd.Text = "BBS"
        Me.BBSCmd.UseVisualStyleBackColor = True
        '
        'WinLinkCmd
        '
        Me.WinLinkCmd.Enabled = False
        Me.WinLinkCmd.Location = New System.Drawing.Point(129, 74)
        Me.WinLinkCmd.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.WinLinkCmd.Name = "WinLinkCmd"
        Me.WinLinkCmd.Size = New System.Drawing.Size(100, 28)
        Me.WinLinkCmd.TabIndex = 2
        Me.WinLinkCmd.Text = "WinLink"
        Me.WinLinkCmd.UseVisualStyleBackColor = True
        '
        'GateWayCmd
        '
        Me.GateWayCmd.Enabled = False
        Me.GateWayCmd.Location = New System.Drawing.Point(252, 74)
        Me.GateWayCmd.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GateWayCmd.Name = "GateWayCmd"
        Me.GateWayCmd.Size = New System.Drawing.Size(100, 28)
        Me.GateWayCmd.TabIndex = 3
        Me.GateWayCmd.Text = "GateWay"
        Me.GateWayCmd.UseVisualStyleBackColor = True
        '
        'CanCmd
        '
        Me.CanCmd.Location = New System.Drawing.Point(129, 112)
        Me.CanCmd.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.CanCmd.Name = "CanCmd"
        Me.CanCmd.Size = New System.Drawing.Size(100, 28)
        Me.CanCmd.TabIndex = 4
        Me.CanCmd.Text = "Cancel"
        Me.CanCmd.UseVisualStyleBackColor = True
        '
        'ConQuestionFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(368, 163)
        Me.ControlBox = False
        Me.Controls.Add(Me.CanCmd)
        Me.Controls.Add(Me.GateWayCmd)
        Me.Controls.Add(Me.WinLinkCmd)
        Me.Controls.Add(Me.BBSCmd)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ConQuestionFrm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "BelvaRo Connect"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents BBSCmd As System.Windows.Forms.Button
    Friend WithEvents WinLinkCmd As System.Windows.Forms.Button
    Friend WithEvents GateWayCmd As System.Windows.Forms.Button
    Friend WithEvents CanCmd As System.Windows.Forms.Button
End Class
