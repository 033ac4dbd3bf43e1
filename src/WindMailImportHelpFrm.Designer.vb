<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WindMailImportHelpFrm
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    Me.HelpTxt = New System.Windows.Forms.TextBox()
    Me.CloseCmd = New System.Windows.Forms.Button()
    Me.SuspendLayout()
    '
    'HelpTxt
    '
    Me.HelpTxt.Location = New System.Drawing.Point(8, 8)
    Me.HelpTxt.Multiline = True
    Me.HelpTxt.Name = "HelpTxt"
    Me.HelpTxt.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
    Me.HelpTxt.Size = New System.Drawing.Size(578, 208)
    Me.HelpTxt.TabIndex = 0
    '
    'CloseCmd
    '
    Me.CloseCmd.Location = New System.Drawing.Point(441, 222)
    Me.CloseCmd.Name = "CloseCmd"
    Me.CloseCmd.Size = New System.Drawing.Size(70, 28)
    Me.CloseCmd.TabIndex = 1
    Me.CloseCmd.Text = "Close"
    Me.CloseCmd.UseVisualStyleBackColor = True
    '
    'WindMailImportHelpFrm
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(596, 251)
    Me.Controls.Add(Me.CloseCmd)
    Me.Controls.Add(Me.HelpTxt)
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "WindMailImportHelpFrm"
    Me.Text = "BelvaRo Windows Mail  Import Address Help"
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents HelpTxt As System.Windows.Forms.TextBox
  Friend WithEvents CloseCmd As System.Windows.Forms.Button
End Class
