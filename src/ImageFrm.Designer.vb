<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ImageFrm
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
        Me.PicBox1 = New System.Windows.Forms.PictureBox()
        Me.FileSizeLbl = New System.Windows.Forms.Label()
        Me.HalfCmd = New System.Windows.Forms.Button()
        Me.SaveCmd = New System.Windows.Forms.Button()
        CType(Me.PicBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PicBox1
        '
        Me.PicBox1.Location = New System.Drawing.Point(12, 38)
        Me.PicBox1.Name = "PicBox1"
        Me.PicBox1.Size = New System.Drawing.Size(100, 50)
        Me.PicBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicBox1.TabIndex = 0
        Me.PicBox1.TabStop = False
        '
        'FileSizeLbl
        '
        Me.FileSizeLbl.AutoSize = True
        Me.FileSizeLbl.Location = New System.Drawing.Point(174, 9)
        Me.FileSizeLbl.Name = "FileSizeLbl"
        Me.FileSizeLbl.Size = New System.Drawing.Size(30, 13)
        Me.FileSizeLbl.TabIndex = 1
        Me.FileSizeLbl.Text = "Here"
        '
        'HalfCmd
        '
        Me.HalfCmd.Location = New System.Drawing.Point(12, 4)
        Me.HalfCmd.Name = "HalfCmd"
        Me.HalfCmd.Size = New System.Drawing.Size(75, 23)
        Me.HalfCmd.TabIndex = 2
        Me.HalfCmd.Text = "Half Size"
        Me.HalfCmd.UseVisualStyleBackColor = True
        '
        'SaveCmd
        '
        Me.SaveCmd.Location = New System.Drawing.Point(93, 4)
        Me.SaveCmd.Name = "SaveCmd"
        Me.SaveCmd.Size = New System.Drawing.Size(75, 23)
        Me.SaveCmd.TabIndex = 3
        Me.SaveCmd.Text = "Save"
        Me.SaveCmd.UseVisualStyleBackColor = True
        '
        'ImageFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(695, 495)
        Me.Controls.Add(Me.SaveCmd)
        Me.Controls.Add(Me.HalfCmd)
        Me.Controls.Add(Me.FileSizeLbl)
        Me.Controls.Add(Me.PicBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ImageFrm"
        Me.Text = "BelvaRo Resize Image"
        CType(Me.PicBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PicBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents FileSizeLbl As System.Windows.Forms.Label
    Friend WithEvents HalfCmd As System.Windows.Forms.Button
    Friend WithEvents SaveCmd As System.Windows.Forms.Button
End Class
