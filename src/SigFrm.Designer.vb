<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SigFrm
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SigFrm))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.SigTxt = New System.Windows.Forms.TextBox
        Me.SigLbL = New System.Windows.Forms.Label
        Me.SaveCmd = New System.Windows.Forms.Button
        Me.CanCmd = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.SigTxt)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(493, 147)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Signature Line(s)"
        '
        'SigTxt
        '
        Me.SigTxt.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SigTxt.Location = New System.Drawing.Point(14, 22)
        Me.SigTxt.Multiline = True
        Me.SigTxt.Name = "SigTxt"
        Me.SigTxt.Size = New System.Drawing.Size(455, 111)
        Me.SigTxt.TabIndex = 0
        Me.SigTxt.WordWrap = False
        '
        'SigLbL
        '
        Me.SigLbL.AutoSize = True
        Me.SigLbL.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SigLbL.Location = New System.Drawing.Point(12, 162)
        Me.SigLbL.Name = "SigLbL"
        Me.SigLbL.Size = New System.Drawing.Size(491, 67)
        Me.SigLbL.TabIndex = 1
        Me.SigLbL.Text = resources.GetString("SigLbL.Text")
        '
        'SaveCmd
        '
        Me.SaveCmd.Location = New System.Drawing.Point(326, 243)
        Me.SaveCmd.Name = "SaveCmd"
        Me.SaveCmd.Size = New System.Drawing.Size(78, 24)
        Me.SaveCmd.TabIndex = 1
        Me.SaveCmd.Text = "Save"
        Me.SaveCmd.UseVisualStyleBackColor = True
        '
        'CanCmd
        '
        Me.CanCmd.Location = New System.Drawing.Point(425, 243)
        Me.CanCmd.Name = "CanCmd"
        Me.CanCmd.Size = New System.Drawing.Size(78, 24)
        Me.CanCmd.TabIndex = 2
        Me.CanCmd.Text = "Cancel"
        Me.CanCmd.UseVisualStyleBackColor = True
        '
        'SigFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(517, 275)
        Me.Controls.Add(Me.CanCmd)
        Me.Controls.Add(Me.SaveCmd)
        Me.Controls.Add(Me.SigLbL)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SigFrm"
        Me.Text = "BelvaRo Signature Form"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents SigTxt As System.Windows.Forms.TextBox
    Friend WithEvents SigLbL As System.Windows.Forms.Label
    Friend WithEvents SaveCmd As System.Windows.Forms.Button
    Friend WithEvents CanCmd As System.Windows.Forms.Button
End Class
