<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CreateMailAddFrm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CreateMailAddFrm))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.PrimaryLst = New System.Windows.Forms.ListBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.NameLst = New System.Windows.Forms.ListBox
        Me.OkCmd = New System.Windows.Forms.Button
        Me.AddCmd = New System.Windows.Forms.Button
        Me.DeleteCmd = New System.Windows.Forms.Button
        Me.CanCmd = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.PrimaryLst)
        Me.GroupBox1.Location = New System.Drawing.Point(9, 11)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(145, 129)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Primary Addressie"
        '
        'PrimaryLst
        '
        Me.PrimaryLst.FormattingEnabled = True
        Me.PrimaryLst.Location = New System.Drawing.Point(9, 20)
        Me.PrimaryLst.Name = "PrimaryLst"
        Me.PrimaryLst.Size = New System.Drawing.Size(124, 95)
        Me.PrimaryLst.TabIndex = 0
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.NameLst)
        Me.GroupBox2.Location = New System.Drawing.Point(9, 147)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(144, 124)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Address Book"
        '
        'NameLst
        '
        Me.NameLst.FormattingEnabled = True
        Me.NameLst.Location = New System.Drawing.Point(11, 22)
        Me.NameLst.Name = "NameLst"
        Me.NameLst.Size = New System.Drawing.Size(121, 95)
        Me.NameLst.TabIndex = 1
        '
        'OkCmd
        '
        Me.OkCmd.Location = New System.Drawing.Point(187, 11)
        Me.OkCmd.Name = "OkCmd"
        Me.OkCmd.Size = New System.Drawing.Size(75, 23)
        Me.OkCmd.TabIndex = 2
        Me.OkCmd.Text = "Ok"
        Me.OkCmd.UseVisualStyleBackColor = True
        '
        'AddCmd
        '
        Me.AddCmd.Location = New System.Drawing.Point(187, 40)
        Me.AddCmd.Name = "AddCmd"
        Me.AddCmd.Size = New System.Drawing.Size(75, 23)
        Me.AddCmd.TabIndex = 3
        Me.AddCmd.Text = "Add"
        Me.AddCmd.UseVisualStyleBackColor = True
        '
        'DeleteCmd
        '
        Me.DeleteCmd.Location = New System.Drawing.Point(187, 69)
        Me.DeleteCmd.Name = "DeleteCmd"
        Me.DeleteCmd.Size = New System.Drawing.Size(75, 23)
        Me.DeleteCmd.TabIndex = 4
        Me.DeleteCmd.Text = "Delete"
        Me.DeleteCmd.UseVisualStyleBackColor = True
        '
        'CanCmd
        '
        Me.CanCmd.Location = New System.Drawing.Point(187, 98)
        Me.CanCmd.Name = "CanCmd"
        Me.CanCmd.Size = New System.Drawing.Size(75, 23)
        Me.CanCmd.TabIndex = 5
        Me.CanCmd.Text = "Cancel"
        Me.CanCmd.UseVisualStyleBackColor = True
        '
        'CreateMailAddFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(274, 283)
        Me.Controls.Add(Me.CanCmd)
        Me.Controls.Add(Me.DeleteCmd)
        Me.Controls.Add(Me.AddCmd)
        Me.Controls.Add(Me.OkCmd)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CreateMailAddFrm"
        Me.Text = "BelvaRo Select To Address"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents PrimaryLst As System.Windows.Forms.ListBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents NameLst As System.Windows.Forms.ListBox
    Friend WithEvents OkCmd As System.Windows.Forms.Button
    Friend WithEvents AddCmd As System.Windows.Forms.Button
    Friend WithEvents DeleteCmd As System.Windows.Forms.Button
    Friend WithEvents CanCmd As System.Windows.Forms.Button
End Class
