<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DisErrMailFrm
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
    Friend WithEvents ErrMailTxt As System.Windows.Forms.RichTextBox
    Friend WithEvents CloseCmd As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DisErrMailFrm))
        Me.ErrMailTxt = New System.Windows.Forms.RichTextBox
        Me.CloseCmd = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'ErrMailTxt
        '
        Me.ErrMailTxt.Location = New System.Drawing.Point(8, 11)
        Me.ErrMailTxt.Name = "ErrMailTxt"
        Me.ErrMailTxt.Size = New System.Drawing.Size(592, 341)
        Me.ErrMailTxt.TabIndex = 1
        Me.ErrMailTxt.Text = ""
        '
        'CloseCmd
        '
        Me.CloseCmd.Location = New System.Drawing.Point(528, 361)
        Me.CloseCmd.Name = "CloseCmd"
        Me.CloseCmd.Size = New System.Drawing.Size(57, 28)
        Me.CloseCmd.TabIndex = 0
        Me.CloseCmd.Text = "Close"
        Me.CloseCmd.UseVisualStyleBackColor = True
        '
        'DisErrMailFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(615, 401)
        Me.Controls.Add(Me.CloseCmd)
        Me.Controls.Add(Me.ErrMailTxt)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DisErrMailFrm"
        Me.Text = "BelvaRo Display Of Incomplete Received E-mail"
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
