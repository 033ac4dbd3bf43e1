<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PrintScreenFrm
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
        Me.PrintScreenTxt = New System.Windows.Forms.TextBox
        Me.PrintCmd = New System.Windows.Forms.Button
        Me.CloseCmd = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'PrintScreenTxt
        '
        Me.PrintScreenTxt.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PrintScreenTxt.Location = New System.Drawing.Point(12, 12)
        Me.PrintScreenTxt.MaxLength = 0
        Me.PrintScreenTxt.Multiline = True
        Me.PrintScreenTxt.Name = "PrintScreenTxt"
        Me.PrintScreenTxt.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.PrintScreenTxt.Size = New System.Drawing.Size(600, 380)
        Me.PrintScreenTxt.TabIndex = 0
        Me.PrintScreenTxt.WordWrap = False
        '
        'PrintCmd
        '
        Me.PrintCmd.Location = New System.Drawing.Point(436, 404)
        Me.PrintCmd.Name = "PrintCmd"
        Me.PrintCmd.Size = New System.Drawing.Size(78, 24)
        Me.PrintCmd.TabIndex = 1
        Me.PrintCmd.Text = "Print"
        Me.PrintCmd.UseVisualStyleBackColor = True
        '
        'CloseCmd
        '
        Me.CloseCmd.Location = New System.Drawing.Point(534, 404)
        Me.CloseCmd.Name = "CloseCmd"
        Me.CloseCmd.Size = New System.Drawing.Size(78, 24)
        Me.CloseCmd.TabIndex = 2
        Me.CloseCmd.Text = "Close"
        Me.CloseCmd.UseVisualStyleBackColor = True
        '
        'PrintScreenFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(624, 440)
        Me.Controls.Add(Me.CloseCmd)
        Me.Controls.Add(Me.PrintCmd)
        Me.Controls.Add(Me.PrintScreenTxt)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PrintScreenFrm"
        Me.Text = "BelvaRo Print Screen"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PrintScreenTxt As System.Windows.Forms.TextBox
    Friend WithEvents PrintCmd As System.Windows.Forms.Button
    Friend WithEvents CloseCmd As System.Windows.Forms.Button
End Class
