<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class HelpFrm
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
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.HelpRichTxt = New System.Windows.Forms.RichTextBox()
        Me.PrintCmd = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(900, 607)
        Me.Cancel_Button.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(89, 28)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Close"
        '
        'HelpRichTxt
        '
        Me.HelpRichTxt.Location = New System.Drawing.Point(16, 15)
        Me.HelpRichTxt.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.HelpRichTxt.Name = "HelpRichTxt"
        Me.HelpRichTxt.Size = New System.Drawing.Size(972, 584)
        Me.HelpRichTxt.TabIndex = 2
        Me.HelpRichTxt.Text = Global.Microsoft.VisualBasic.ChrW(10)
        '
        'PrintCmd
        '
        Me.PrintCmd.Location = New System.Drawing.Point(792, 607)
        Me.PrintCmd.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.PrintCmd.Name = "PrintCmd"
        Me.PrintCmd.Size = New System.Drawing.Size(100, 28)
        Me.PrintCmd.TabIndex = 3
        Me.PrintCmd.Text = "Print"
        Me.PrintCmd.UseVisualStyleBackColor = True
        '
        'HelpFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.AutoScrollMinSize = New System.Drawing.Size(1011, 650)
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(1005, 598)
        Me.ControlBox = False
        Me.Controls.Add(Me.PrintCmd)
        Me.Controls.Add(Me.HelpRichTxt)
        Me.Controls.Add(Me.Cancel_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "HelpFrm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "BelvaRo Help"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents HelpRichTxt As System.Windows.Forms.RichTextBox
    Friend WithEvents PrintCmd As System.Windows.Forms.Button
End Class
