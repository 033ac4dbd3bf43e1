<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MacroFrm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MacroFrm))
        Me.MacroLst = New System.Windows.Forms.ListBox
        Me.MacroTxt = New System.Windows.Forms.TextBox
        Me.OkCmd = New System.Windows.Forms.Button
        Me.CanCmd = New System.Windows.Forms.Button
        Me.ChangeCmd = New System.Windows.Forms.Button
        Me.DelCmd = New System.Windows.Forms.Button
        Me.AddCmd = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'MacroLst
        '
        Me.MacroLst.FormattingEnabled = True
        Me.MacroLst.Location = New System.Drawing.Point(12, 12)
        Me.MacroLst.Name = "MacroLst"
        Me.MacroLst.Size = New System.Drawing.Size(335, 238)
        Me.MacroLst.Sorted = True
        Me.MacroLst.TabIndex = 0
        '
        'MacroTxt
        '
        Me.MacroTxt.Location = New System.Drawing.Point(12, 269)
        Me.MacroTxt.Name = "MacroTxt"
        Me.MacroTxt.Size = New System.Drawing.Size(335, 20)
        Me.MacroTxt.TabIndex = 1
        '
        'OkCmd
        '
        Me.OkCmd.Location = New System.Drawing.Point(384, 24)
        Me.OkCmd.Name = "OkCmd"
        Me.OkCmd.Size = New System.Drawing.Size(75, 23)
        Me.OkCmd.TabIndex = 2
        Me.OkCmd.Text = "Save"
        Me.OkCmd.UseVisualStyleBackColor = True
        '
        'CanCmd
        '
        Me.CanCmd.Location = New System.Drawing.Point(384, 140)
        Me.CanCmd.Name = "CanCmd"
        Me.CanCmd.Size = New System.Drawing.Size(75, 23)
        Me.CanCmd.TabIndex = 3
        Me.CanCmd.Text = "Cancel"
        Me.CanCmd.UseVisualStyleBackColor = True
        '
        'ChangeCmd
        '
        Me.ChangeCmd.Location = New System.Drawing.Point(384, 82)
        Me.ChangeCmd.Name = "ChangeCmd"
        Me.ChangeCmd.Size = New System.Drawing.Size(75, 23)
        Me.ChangeCmd.TabIndex = 4
        Me.ChangeCmd.Text = "Change"
        Me.ChangeCmd.UseVisualStyleBackColor = True
        '
        'DelCmd
        '
        Me.DelCmd.Location = New System.Drawing.Point(384, 111)
        Me.DelCmd.Name = "DelCmd"
        Me.DelCmd.Size = New System.Drawing.Size(75, 23)
        Me.DelCmd.TabIndex = 5
        Me.DelCmd.Text = "Delete"
        Me.DelCmd.UseVisualStyleBackColor = True
        '
        'AddCmd
        '
        Me.AddCmd.Location = New System.Drawing.Point(384, 53)
        Me.AddCmd.Name = "AddCmd"
        Me.AddCmd.Size = New System.Drawing.Size(75, 23)
        Me.AddCmd.TabIndex = 6
        Me.AddCmd.Text = "Add"
        Me.AddCmd.UseVisualStyleBackColor = True
        '
        'MacroFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(485, 315)
        Me.Controls.Add(Me.AddCmd)
        Me.Controls.Add(Me.DelCmd)
        Me.Controls.Add(Me.ChangeCmd)
        Me.Controls.Add(Me.CanCmd)
        Me.Controls.Add(Me.OkCmd)
        Me.Controls.Add(Me.MacroTxt)
        Me.Controls.Add(Me.MacroLst)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "MacroFrm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "BelvaRo Macro Form Double Left Click on  List Item "
        Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MacroLst As System.Windows.Forms.ListBox
    Friend WithEvents MacroTxt As System.Windows.Forms.TextBox
    Friend WithEvents OkCmd As System.Windows.Forms.Button
    Friend WithEvents CanCmd As System.Windows.Forms.Button
    Friend WithEvents ChangeCmd As System.Windows.Forms.Button
    Friend WithEvents DelCmd As System.Windows.Forms.Button
    Friend WithEvents AddCmd As System.Windows.Forms.Button
End Class
