<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AgwConDisFrm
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.DirectLabel = New System.Windows.Forms.Label()
        Me.ViaLabel = New System.Windows.Forms.Label()
        Me.DirectCombo = New System.Windows.Forms.ListBox()
        Me.DirectComboTxt = New System.Windows.Forms.TextBox()
        Me.ViaCombo = New System.Windows.Forms.ListBox()
        Me.ViaComboTxt = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(369, 484)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(195, 36)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(4, 4)
        Me.OK_Button.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(89, 28)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(101, 4)
        Me.Cancel_Button.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(89, 28)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'DirectLabel
        '
        Me.DirectLabel.Location = New System.Drawing.Point(16, 11)
        Me.DirectLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.DirectLabel.Name = "DirectLabel"
        Me.DirectLabel.Size = New System.Drawing.Size(544, 28)
        Me.DirectLabel.TabIndex = 2
        Me.DirectLabel.Text = "Direct Connection. Enter Call Sign Only. EX: N0CALL"
        Me.DirectLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ViaLabel
        '
        Me.ViaLabel.Location = New System.Drawing.Point(16, 231)
        Me.ViaLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.ViaLabel.Name = "ViaLabel"
        Me.ViaLabel.Size = New System.Drawing.Size(544, 39)
        Me.ViaLabel.TabIndex = 5
        Me.ViaLabel.Text = "Connect using Digi or FlexNet nodes. Enter ToCallSign then Node CallSigns" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "separated by commas. EX: N0call" & _
            ",n0call-1,n0call-2" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'DirectCombo
        '
        Me.DirectCombo.FormattingEnabled = True
        Me.DirectCombo.ItemHeight = 16
        Me.DirectCombo.Location = New System.Drawing.Point(20, 75)
        Me.DirectCombo.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.DirectCombo.Name = "DirectCombo"
        Me.DirectCombo.Size = New System.Drawing.Size(539, 148)
        Me.DirectCombo.Sorted = True
        Me.DirectCombo.TabIndex = 6
        '
        'DirectComboTxt
        '
        Me.DirectComboTxt.Location = New System.Drawing.Point(20, 43)
        Me.DirectComboTxt.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.DirectComboTxt.Name = "DirectComboTxt"
        Me.DirectComboTxt.Size = New System.Drawing.Size(539, 22)
        Me.DirectComboTxt.TabIndex = 7
        '
        'ViaCombo
        '
        Me.ViaCombo.FormattingEnabled = True
        Me.ViaCombo.ItemHeight = 16
        Me.ViaCombo.Location = New System.Drawing.Point(20, 306)
        Me.ViaCombo.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ViaCombo.Name = "ViaCombo"
        Me.ViaCombo.Size = New System.Drawing.Size(539, 148)
        Me.ViaCombo.Sorted = True
        Me.ViaCombo.TabIndex = 8
        '
        'ViaComboTxt
        '
        Me.ViaComboTxt.Location = New System.Drawing.Point(20, 274)
        Me.ViaComboTxt.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ViaComboTxt.Name = "ViaComboTxt"
        Me.ViaComboTxt.Size = New System.Drawing.Size(539, 22)
        Me.ViaComboTxt.TabIndex = 9
        '
        'AgwConDisFrm
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(580, 535)
        Me.ControlBox = False
        Me.Controls.Add(Me.ViaComboTxt)
        Me.Controls.Add(Me.ViaCombo)
        Me.Controls.Add(Me.DirectComboTxt)
        Me.Controls.Add(Me.DirectCombo)
        Me.Controls.Add(Me.ViaLabel)
        Me.Controls.Add(Me.DirectLabel)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AgwConDisFrm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "AGW AX25 Connect"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents DirectLabel As System.Windows.Forms.Label
    Friend WithEvents ViaLabel As System.Windows.Forms.Label
    Friend WithEvents DirectCombo As System.Windows.Forms.ListBox
    Friend WithEvents DirectComboTxt As System.Windows.Forms.TextBox
    Friend WithEvents ViaCombo As System.Windows.Forms.ListBox
    Friend WithEvents ViaComboTxt As System.Windows.Forms.TextBox

End Class
