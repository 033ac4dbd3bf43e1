<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SearchFrm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SearchFrm))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.SearchTxt = New System.Windows.Forms.TextBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.SearchResultsLst = New System.Windows.Forms.ListBox
        Me.OkCmd = New System.Windows.Forms.Button
        Me.CanCmd = New System.Windows.Forms.Button
        Me.EmailIndexLst = New System.Windows.Forms.ListBox
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.SearchTxt)
        Me.GroupBox1.Location = New System.Drawing.Point(15, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(367, 45)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Search For"
        '
        'SearchTxt
        '
        Me.SearchTxt.Location = New System.Drawing.Point(22, 18)
        Me.SearchTxt.Name = "SearchTxt"
        Me.SearchTxt.Size = New System.Drawing.Size(319, 20)
        Me.SearchTxt.TabIndex = 0
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.SearchResultsLst)
        Me.GroupBox2.Location = New System.Drawing.Point(15, 63)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(367, 81)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Search Results"
        '
        'SearchResultsLst
        '
        Me.SearchResultsLst.FormattingEnabled = True
        Me.SearchResultsLst.Location = New System.Drawing.Point(14, 16)
        Me.SearchResultsLst.Name = "SearchResultsLst"
        Me.SearchResultsLst.Size = New System.Drawing.Size(326, 56)
        Me.SearchResultsLst.TabIndex = 1
        '
        'OkCmd
        '
        Me.OkCmd.Location = New System.Drawing.Point(168, 151)
        Me.OkCmd.Name = "OkCmd"
        Me.OkCmd.Size = New System.Drawing.Size(106, 25)
        Me.OkCmd.TabIndex = 2
        Me.OkCmd.Text = "Ok"
        Me.OkCmd.UseVisualStyleBackColor = True
        '
        'CanCmd
        '
        Me.CanCmd.Location = New System.Drawing.Point(280, 151)
        Me.CanCmd.Name = "CanCmd"
        Me.CanCmd.Size = New System.Drawing.Size(106, 25)
        Me.CanCmd.TabIndex = 3
        Me.CanCmd.Text = "Cancel"
        Me.CanCmd.UseVisualStyleBackColor = True
        '
        'EmailIndexLst
        '
        Me.EmailIndexLst.FormattingEnabled = True
        Me.EmailIndexLst.Location = New System.Drawing.Point(26, 154)
        Me.EmailIndexLst.Name = "EmailIndexLst"
        Me.EmailIndexLst.Size = New System.Drawing.Size(68, 17)
        Me.EmailIndexLst.TabIndex = 4
        Me.EmailIndexLst.Visible = False
        '
        'SearchFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(394, 179)
        Me.Controls.Add(Me.EmailIndexLst)
        Me.Controls.Add(Me.CanCmd)
        Me.Controls.Add(Me.OkCmd)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SearchFrm"
        Me.Text = "BelvaRo E-Mail Search"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents SearchTxt As System.Windows.Forms.TextBox
    Friend WithEvents SearchResultsLst As System.Windows.Forms.ListBox
    Friend WithEvents OkCmd As System.Windows.Forms.Button
    Friend WithEvents CanCmd As System.Windows.Forms.Button
    Friend WithEvents EmailIndexLst As System.Windows.Forms.ListBox
End Class
