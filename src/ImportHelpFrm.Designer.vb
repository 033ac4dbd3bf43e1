<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ImportHelpFrm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ImportHelpFrm))
        Me.HelpTxt = New System.Windows.Forms.TextBox()
        Me.CloseCmd = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'HelpTxt
        '
        Me.HelpTxt.Location = New System.Drawing.Point(8, 10)
        Me.HelpTxt.Multiline = True
        Me.HelpTxt.Name = "HelpTxt"
        Me.HelpTxt.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.HelpTxt.Size = New System.Drawing.Size(578, 208)
        Me.HelpTxt.TabIndex = 1
        '
        'CloseCmd
        '
        Me.CloseCmd.Location = New System.Drawing.Point(432, 228)
        Me.CloseCmd.Name = "CloseCmd"
        Me.CloseCmd.Size = New System.Drawing.Size(70, 28)
        Me.CloseCmd.TabIndex = 0
        Me.CloseCmd.Text = "Close"
        Me.CloseCmd.UseVisualStyleBackColor = True
        '
        'ImportHelpFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(606, 261)
        Me.Controls.Add(Me.CloseCmd)
        Me.Controls.Add(Me.HelpTxt)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ImportHelpFrm"
        Me.Text = "BelvaRo Outlook Import Address Help"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents HelpTxt As System.Windows.Forms.TextBox
    Friend WithEvents CloseCmd As System.Windows.Forms.Button
End Class
