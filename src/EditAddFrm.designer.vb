<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EditAddFrm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EditAddFrm))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.NameTxt = New System.Windows.Forms.TextBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.AddressTxt = New System.Windows.Forms.TextBox
        Me.OkCmd = New System.Windows.Forms.Button
        Me.CanCmd = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.NameTxt)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(280, 63)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Name"
        '
        'NameTxt
        '
        Me.NameTxt.Location = New System.Drawing.Point(17, 24)
        Me.NameTxt.Name = "NameTxt"
        Me.NameTxt.Size = New System.Drawing.Size(248, 20)
        Me.NameTxt.TabIndex = 0
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.AddressTxt)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 93)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(280, 63)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Address"
        '
        'AddressTxt
        '
        Me.AddressTxt.Location = New System.Drawing.Point(16, 25)
        Me.AddressTxt.Name = "AddressTxt"
        Me.AddressTxt.Size = New System.Drawing.Size(248, 20)
        Me.AddressTxt.TabIndex = 1
        '
        'OkCmd
        '
        Me.OkCmd.Location = New System.Drawing.Point(311, 15)
        Me.OkCmd.Name = "OkCmd"
        Me.OkCmd.Size = New System.Drawing.Size(69, 29)
        Me.OkCmd.TabIndex = 2
        Me.OkCmd.Text = "Ok"
        Me.OkCmd.UseVisualStyleBackColor = True
        '
        'CanCmd
        '
        Me.CanCmd.Location = New System.Drawing.Point(311, 50)
        Me.CanCmd.Name = "CanCmd"
        Me.CanCmd.Size = New System.Drawing.Size(69, 29)
        Me.CanCmd.TabIndex = 3
        Me.CanCmd.Text = "Cancel"
        Me.CanCmd.UseVisualStyleBackColor = True
        '
        'EditAddFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(394, 179)
        Me.Controls.Add(Me.CanCmd)
        Me.Controls.Add(Me.OkCmd)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "EditAddFrm"
        Me.Text = "BelvaRo Edit Address "
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents NameTxt As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents AddressTxt As System.Windows.Forms.TextBox
    Friend WithEvents OkCmd As System.Windows.Forms.Button
    Friend WithEvents CanCmd As System.Windows.Forms.Button
End Class
