<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DocCtrl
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
        Me.TextBoxHeight = New System.Windows.Forms.NumericUpDown()
        Me.LblTextBoxH = New System.Windows.Forms.Label()
        Me.TextBoxWidth = New System.Windows.Forms.NumericUpDown()
        Me.LblTextBoxW = New System.Windows.Forms.Label()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.PrintViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddTextBoxCmd = New System.Windows.Forms.Button()
        Me.RemoveTextBoxCmd = New System.Windows.Forms.Button()
        Me.SaveFormCmd = New System.Windows.Forms.Button()
        Me.PrintFormCmd = New System.Windows.Forms.Button()
        Me.PrintPreViewCmd = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.TextBoxXLbl = New System.Windows.Forms.Label()
        Me.TextBoxYLbl = New System.Windows.Forms.Label()
        Me.TextBoxX = New System.Windows.Forms.NumericUpDown()
        Me.TextBoxY = New System.Windows.Forms.NumericUpDown()
        CType(Me.TextBoxHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBoxWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBoxX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBoxY, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TextBoxHeight
        '
        Me.TextBoxHeight.Location = New System.Drawing.Point(0, 318)
        Me.TextBoxHeight.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.TextBoxHeight.Name = "TextBoxHeight"
        Me.TextBoxHeight.Size = New System.Drawing.Size(69, 20)
        Me.TextBoxHeight.TabIndex = 8
        Me.TextBoxHeight.Visible = False
        '
        'LblTextBoxH
        '
        Me.LblTextBoxH.AutoSize = True
        Me.LblTextBoxH.Location = New System.Drawing.Point(-3, 302)
        Me.LblTextBoxH.Name = "LblTextBoxH"
        Me.LblTextBoxH.Size = New System.Drawing.Size(80, 13)
        Me.LblTextBoxH.TabIndex = 7
        Me.LblTextBoxH.Text = "TextBox Height"
        Me.LblTextBoxH.Visible = False
        '
        'TextBoxWidth
        '
        Me.TextBoxWidth.Location = New System.Drawing.Point(0, 279)
        Me.TextBoxWidth.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.TextBoxWidth.Name = "TextBoxWidth"
        Me.TextBoxWidth.Size = New System.Drawing.Size(69, 20)
        Me.TextBoxWidth.TabIndex = 6
        Me.TextBoxWidth.Visible = False
        '
        'LblTextBoxW
        '
        Me.LblTextBoxW.AutoSize = True
        Me.LblTextBoxW.Location = New System.Drawing.Point(-3, 263)
        Me.LblTextBoxW.Name = "LblTextBoxW"
        Me.LblTextBoxW.Size = New System.Drawing.Size(77, 13)
        Me.LblTextBoxW.TabIndex = 5
        Me.LblTextBoxW.Text = "TextBox Width"
        Me.LblTextBoxW.Visible = False
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.SaveToolStripMenuItem.Text = "&Save"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(149, 6)
        '
        'PrintViewToolStripMenuItem
        '
        Me.PrintViewToolStripMenuItem.Name = "PrintViewToolStripMenuItem"
        Me.PrintViewToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.PrintViewToolStripMenuItem.Text = "Print &View"
        '
        'PrintToolStripMenuItem
        '
        Me.PrintToolStripMenuItem.Name = "PrintToolStripMenuItem"
        Me.PrintToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.PrintToolStripMenuItem.Text = "&Print"
        '
        'AddTextBoxCmd
        '
        Me.AddTextBoxCmd.Location = New System.Drawing.Point(0, 0)
        Me.AddTextBoxCmd.Name = "AddTextBoxCmd"
        Me.AddTextBoxCmd.Size = New System.Drawing.Size(55, 35)
        Me.AddTextBoxCmd.TabIndex = 9
        Me.AddTextBoxCmd.Text = "Add TextBox"
        Me.AddTextBoxCmd.UseVisualStyleBackColor = True
        '
        'RemoveTextBoxCmd
        '
        Me.RemoveTextBoxCmd.Location = New System.Drawing.Point(0, 41)
        Me.RemoveTextBoxCmd.Name = "RemoveTextBoxCmd"
        Me.RemoveTextBoxCmd.Size = New System.Drawing.Size(55, 39)
        Me.RemoveTextBoxCmd.TabIndex = 10
        Me.RemoveTextBoxCmd.Text = "Remove TextBox"
        Me.RemoveTextBoxCmd.UseVisualStyleBackColor = True
        '
        'SaveFormCmd
        '
        Me.SaveFormCmd.Location = New System.Drawing.Point(0, 86)
        Me.SaveFormCmd.Name = "SaveFormCmd"
        Me.SaveFormCmd.Size = New System.Drawing.Size(55, 39)
        Me.SaveFormCmd.TabIndex = 11
        Me.SaveFormCmd.Text = "Save"
        Me.SaveFormCmd.UseVisualStyleBackColor = True
        '
        'PrintFormCmd
        '
        Me.PrintFormCmd.Location = New System.Drawing.Point(0, 176)
        Me.PrintFormCmd.Name = "PrintFormCmd"
        Me.PrintFormCmd.Size = New System.Drawing.Size(55, 39)
        Me.PrintFormCmd.TabIndex = 12
        Me.PrintFormCmd.Text = "Print"
        Me.PrintFormCmd.UseVisualStyleBackColor = True
        '
        'PrintPreViewCmd
        '
        Me.PrintPreViewCmd.Location = New System.Drawing.Point(0, 131)
        Me.PrintPreViewCmd.Name = "PrintPreViewCmd"
        Me.PrintPreViewCmd.Size = New System.Drawing.Size(55, 39)
        Me.PrintPreViewCmd.TabIndex = 13
        Me.PrintPreViewCmd.Text = "Print Preview"
        Me.PrintPreViewCmd.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(0, 221)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(55, 39)
        Me.Button1.TabIndex = 14
        Me.Button1.Text = "Help"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'TextBoxXLbl
        '
        Me.TextBoxXLbl.AutoSize = True
        Me.TextBoxXLbl.Location = New System.Drawing.Point(-3, 341)
        Me.TextBoxXLbl.Name = "TextBoxXLbl"
        Me.TextBoxXLbl.Size = New System.Drawing.Size(56, 13)
        Me.TextBoxXLbl.TabIndex = 15
        Me.TextBoxXLbl.Text = "TextBox X"
        Me.TextBoxXLbl.Visible = False
        '
        'TextBoxYLbl
        '
        Me.TextBoxYLbl.AutoSize = True
        Me.TextBoxYLbl.Location = New System.Drawing.Point(-3, 380)
        Me.TextBoxYLbl.Name = "TextBoxYLbl"
        Me.TextBoxYLbl.Size = New System.Drawing.Size(56, 13)
        Me.TextBoxYLbl.TabIndex = 16
        Me.TextBoxYLbl.Text = "TextBox Y"
        Me.TextBoxYLbl.Visible = False
        '
        'TextBoxX
        '
        Me.TextBoxX.Location = New System.Drawing.Point(0, 357)
        Me.TextBoxX.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.TextBoxX.Name = "TextBoxX"
        Me.TextBoxX.Size = New System.Drawing.Size(69, 20)
        Me.TextBoxX.TabIndex = 17
        Me.TextBoxX.Visible = False
        '
        'TextBoxY
        '
        Me.TextBoxY.Location = New System.Drawing.Point(0, 396)
        Me.TextBoxY.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.TextBoxY.Name = "TextBoxY"
        Me.TextBoxY.Size = New System.Drawing.Size(69, 20)
        Me.TextBoxY.TabIndex = 18
        Me.TextBoxY.Visible = False
        '
        'DocCtrl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(75, 421)
        Me.Controls.Add(Me.TextBoxY)
        Me.Controls.Add(Me.TextBoxX)
        Me.Controls.Add(Me.TextBoxYLbl)
        Me.Controls.Add(Me.TextBoxXLbl)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.PrintPreViewCmd)
        Me.Controls.Add(Me.PrintFormCmd)
        Me.Controls.Add(Me.SaveFormCmd)
        Me.Controls.Add(Me.RemoveTextBoxCmd)
        Me.Controls.Add(Me.AddTextBoxCmd)
        Me.Controls.Add(Me.TextBoxHeight)
        Me.Controls.Add(Me.LblTextBoxH)
        Me.Controls.Add(Me.TextBoxWidth)
        Me.Controls.Add(Me.LblTextBoxW)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DocCtrl"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        CType(Me.TextBoxHeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBoxWidth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBoxX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBoxY, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TextBoxHeight As System.Windows.Forms.NumericUpDown
    Friend WithEvents LblTextBoxH As System.Windows.Forms.Label
    Friend WithEvents TextBoxWidth As System.Windows.Forms.NumericUpDown
    Friend WithEvents LblTextBoxW As System.Windows.Forms.Label
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents SaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PrintViewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddTextBoxCmd As System.Windows.Forms.Button
    Friend WithEvents RemoveTextBoxCmd As System.Windows.Forms.Button
    Friend WithEvents SaveFormCmd As System.Windows.Forms.Button
    Friend WithEvents PrintFormCmd As System.Windows.Forms.Button
    Friend WithEvents PrintPreViewCmd As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents TextBoxXLbl As System.Windows.Forms.Label
    Friend WithEvents TextBoxYLbl As System.Windows.Forms.Label
    Friend WithEvents TextBoxX As System.Windows.Forms.NumericUpDown
    Friend WithEvents TextBoxY As System.Windows.Forms.NumericUpDown
End Class
