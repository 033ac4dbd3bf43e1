<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NtsFrm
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
        Me.components = New System.ComponentModel.Container
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.NrTxt = New System.Windows.Forms.TextBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.PrecCombo = New System.Windows.Forms.ComboBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.HandCombo = New System.Windows.Forms.ComboBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.StnOrigTxt = New System.Windows.Forms.TextBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.CheckTxt = New System.Windows.Forms.TextBox
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.PlaceOrigTxt = New System.Windows.Forms.TextBox
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.TimeTxt = New System.Windows.Forms.TextBox
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.MonthTxt = New System.Windows.Forms.TextBox
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.DayTxt = New System.Windows.Forms.TextBox
        Me.GroupBox11 = New System.Windows.Forms.GroupBox
        Me.AddresseTxt = New System.Windows.Forms.TextBox
        Me.GroupBox12 = New System.Windows.Forms.GroupBox
        Me.MsgTxt = New System.Windows.Forms.TextBox
        Me.GroupBox13 = New System.Windows.Forms.GroupBox
        Me.RecFromTxt = New System.Windows.Forms.TextBox
        Me.GroupBox14 = New System.Windows.Forms.GroupBox
        Me.RecNetTxt = New System.Windows.Forms.TextBox
        Me.GroupBox15 = New System.Windows.Forms.GroupBox
        Me.RecDateTxt = New System.Windows.Forms.TextBox
        Me.GroupBox16 = New System.Windows.Forms.GroupBox
        Me.SentToTxt = New System.Windows.Forms.TextBox
        Me.GroupBox17 = New System.Windows.Forms.GroupBox
        Me.SentNetTxt = New System.Windows.Forms.TextBox
        Me.GroupBox18 = New System.Windows.Forms.GroupBox
        Me.SentDateTxt = New System.Windows.Forms.TextBox
        Me.GroupBox19 = New System.Windows.Forms.GroupBox
        Me.OrgInfoTxt = New System.Windows.Forms.TextBox
        Me.GroupBox20 = New System.Windows.Forms.GroupBox
        Me.DlvdTxt = New System.Windows.Forms.TextBox
        Me.OkCmd = New System.Windows.Forms.Button
        Me.CancelCmd = New System.Windows.Forms.Button
        Me.GroupBox10 = New System.Windows.Forms.GroupBox
        Me.RadioGramsLst = New System.Windows.Forms.ListBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SignatureTxt = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.PrintCmd = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        Me.GroupBox17.SuspendLayout()
        Me.GroupBox18.SuspendLayout()
        Me.GroupBox19.SuspendLayout()
        Me.GroupBox20.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.NrTxt)
        Me.GroupBox1.Location = New System.Drawing.Point(9, 9)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Size = New System.Drawing.Size(67, 53)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "NR"
        '
        'NrTxt
        '
        Me.NrTxt.Location = New System.Drawing.Point(8, 21)
        Me.NrTxt.Margin = New System.Windows.Forms.Padding(4)
        Me.NrTxt.Name = "NrTxt"
        Me.NrTxt.Size = New System.Drawing.Size(45, 22)
        Me.NrTxt.TabIndex = 0
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.PrecCombo)
        Me.GroupBox2.Location = New System.Drawing.Point(84, 9)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox2.Size = New System.Drawing.Size(148, 53)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Prec"
        '
        'PrecCombo
        '
        Me.PrecCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PrecCombo.FormattingEnabled = True
        Me.PrecCombo.Items.AddRange(New Object() {"EMERGENCY", "PRIORITY", "WELFARE", "ROUTINE", "Test EMERGENCY", "Test Piority", "Test Welfare", "Test Routine", ""})
        Me.PrecCombo.Location = New System.Drawing.Point(16, 20)
        Me.PrecCombo.Margin = New System.Windows.Forms.Padding(4)
        Me.PrecCombo.Name = "PrecCombo"
        Me.PrecCombo.Size = New System.Drawing.Size(117, 24)
        Me.PrecCombo.TabIndex = 1
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.HandCombo)
        Me.GroupBox3.Location = New System.Drawing.Point(240, 9)
        Me.GroupBox3.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox3.Size = New System.Drawing.Size(92, 53)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "[Handling]"
        '
        'HandCombo
        '
        Me.HandCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.HandCombo.FormattingEnabled = True
        Me.HandCombo.Items.AddRange(New Object() {"None", "HXA_", "HXB_", "HXC", "HXD", "HXE", "HXF_", "HXG"})
        Me.HandCombo.Location = New System.Drawing.Point(8, 21)
        Me.HandCombo.Margin = New System.Windows.Forms.Padding(4)
        Me.HandCombo.Name = "HandCombo"
        Me.HandCombo.Size = New System.Drawing.Size(75, 24)
        Me.HandCombo.TabIndex = 2
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.StnOrigTxt)
        Me.GroupBox4.Location = New System.Drawing.Point(340, 9)
        Me.GroupBox4.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox4.Size = New System.Drawing.Size(148, 53)
        Me.GroupBox4.TabIndex = 2
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Stn-Orig"
        '
        'StnOrigTxt
        '
        Me.StnOrigTxt.Location = New System.Drawing.Point(13, 20)
        Me.StnOrigTxt.Margin = New System.Windows.Forms.Padding(4)
        Me.StnOrigTxt.Name = "StnOrigTxt"
        Me.StnOrigTxt.ReadOnly = True
        Me.StnOrigTxt.Size = New System.Drawing.Size(109, 22)
        Me.StnOrigTxt.TabIndex = 3
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.CheckTxt)
        Me.GroupBox5.Location = New System.Drawing.Point(496, 9)
        Me.GroupBox5.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox5.Size = New System.Drawing.Size(83, 53)
        Me.GroupBox5.TabIndex = 3
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Ck"
        '
        'CheckTxt
        '
        Me.CheckTxt.Location = New System.Drawing.Point(8, 20)
        Me.CheckTxt.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckTxt.Name = "CheckTxt"
        Me.CheckTxt.ReadOnly = True
        Me.CheckTxt.Size = New System.Drawing.Size(56, 22)
        Me.CheckTxt.TabIndex = 4
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.PlaceOrigTxt)
        Me.GroupBox6.Location = New System.Drawing.Point(587, 9)
        Me.GroupBox6.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox6.Size = New System.Drawing.Size(148, 53)
        Me.GroupBox6.TabIndex = 4
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Place-Of-Orig"
        '
        'PlaceOrigTxt
        '
        Me.PlaceOrigTxt.Location = New System.Drawing.Point(16, 20)
        Me.PlaceOrigTxt.Margin = New System.Windows.Forms.Padding(4)
        Me.PlaceOrigTxt.Name = "PlaceOrigTxt"
        Me.PlaceOrigTxt.Size = New System.Drawing.Size(123, 22)
        Me.PlaceOrigTxt.TabIndex = 5
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.TimeTxt)
        Me.GroupBox7.Location = New System.Drawing.Point(743, 9)
        Me.GroupBox7.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox7.Size = New System.Drawing.Size(148, 53)
        Me.GroupBox7.TabIndex = 5
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Time-Field"
        '
        'TimeTxt
        '
        Me.TimeTxt.Location = New System.Drawing.Point(8, 20)
        Me.TimeTxt.Margin = New System.Windows.Forms.Padding(4)
        Me.TimeTxt.Name = "TimeTxt"
        Me.TimeTxt.ReadOnly = True
        Me.TimeTxt.Size = New System.Drawing.Size(116, 22)
        Me.TimeTxt.TabIndex = 0
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.MonthTxt)
        Me.GroupBox8.Location = New System.Drawing.Point(899, 9)
        Me.GroupBox8.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox8.Size = New System.Drawing.Size(113, 53)
        Me.GroupBox8.TabIndex = 6
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Month"
        '
        'MonthTxt
        '
        Me.MonthTxt.Location = New System.Drawing.Point(8, 20)
        Me.MonthTxt.Margin = New System.Windows.Forms.Padding(4)
        Me.MonthTxt.Name = "MonthTxt"
        Me.MonthTxt.ReadOnly = True
        Me.MonthTxt.Size = New System.Drawing.Size(63, 22)
        Me.MonthTxt.TabIndex = 0
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.DayTxt)
        Me.GroupBox9.Location = New System.Drawing.Point(1020, 9)
        Me.GroupBox9.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox9.Size = New System.Drawing.Size(100, 53)
        Me.GroupBox9.TabIndex = 7
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Day"
        '
        'DayTxt
        '
        Me.DayTxt.Location = New System.Drawing.Point(8, 20)
        Me.DayTxt.Margin = New System.Windows.Forms.Padding(4)
        Me.DayTxt.Name = "DayTxt"
        Me.DayTxt.ReadOnly = True
        Me.DayTxt.Size = New System.Drawing.Size(72, 22)
        Me.DayTxt.TabIndex = 0
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.AddresseTxt)
        Me.GroupBox11.Location = New System.Drawing.Point(9, 69)
        Me.GroupBox11.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox11.Size = New System.Drawing.Size(577, 158)
        Me.GroupBox11.TabIndex = 9
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "TO: (NAME/ADDRESS/TELEPHONE NUMBER/[OPT NOTE]) ONE PER LINE"
        '
        'AddresseTxt
        '
        Me.AddresseTxt.Location = New System.Drawing.Point(13, 21)
        Me.AddresseTxt.Margin = New System.Windows.Forms.Padding(4)
        Me.AddresseTxt.Multiline = True
        Me.AddresseTxt.Name = "AddresseTxt"
        Me.AddresseTxt.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.AddresseTxt.Size = New System.Drawing.Size(536, 118)
        Me.AddresseTxt.TabIndex = 6
        Me.AddresseTxt.WordWrap = False
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.MsgTxt)
        Me.GroupBox12.Location = New System.Drawing.Point(9, 234)
        Me.GroupBox12.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox12.Size = New System.Drawing.Size(1111, 300)
        Me.GroupBox12.TabIndex = 10
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "MESSAGE TEXT"
        '
        'MsgTxt
        '
        Me.MsgTxt.Location = New System.Drawing.Point(17, 30)
        Me.MsgTxt.Margin = New System.Windows.Forms.Padding(4)
        Me.MsgTxt.Multiline = True
        Me.MsgTxt.Name = "MsgTxt"
        Me.MsgTxt.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.MsgTxt.Size = New System.Drawing.Size(1073, 262)
        Me.MsgTxt.TabIndex = 11
        Me.MsgTxt.WordWrap = False
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.RecFromTxt)
        Me.GroupBox13.Location = New System.Drawing.Point(27, 608)
        Me.GroupBox13.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox13.Size = New System.Drawing.Size(171, 57)
        Me.GroupBox13.TabIndex = 11
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "RCVD FROM"
        '
        'RecFromTxt
        '
        Me.RecFromTxt.Location = New System.Drawing.Point(19, 20)
        Me.RecFromTxt.Margin = New System.Windows.Forms.Padding(4)
        Me.RecFromTxt.Name = "RecFromTxt"
        Me.RecFromTxt.Size = New System.Drawing.Size(139, 22)
        Me.RecFromTxt.TabIndex = 12
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.RecNetTxt)
        Me.GroupBox14.Location = New System.Drawing.Point(205, 608)
        Me.GroupBox14.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox14.Size = New System.Drawing.Size(104, 57)
        Me.GroupBox14.TabIndex = 12
        Me.GroupBox14.TabStop = False
        Me.GroupBox14.Text = "NET"
        '
        'RecNetTxt
        '
        Me.RecNetTxt.Location = New System.Drawing.Point(12, 20)
        Me.RecNetTxt.Margin = New System.Windows.Forms.Padding(4)
        Me.RecNetTxt.Name = "RecNetTxt"
        Me.RecNetTxt.Size = New System.Drawing.Size(76, 22)
        Me.RecNetTxt.TabIndex = 13
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.RecDateTxt)
        Me.GroupBox15.Location = New System.Drawing.Point(317, 608)
        Me.GroupBox15.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox15.Size = New System.Drawing.Size(120, 57)
        Me.GroupBox15.TabIndex = 13
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "DATE/TIME"
        '
        'RecDateTxt
        '
        Me.RecDateTxt.Location = New System.Drawing.Point(11, 20)
        Me.RecDateTxt.Margin = New System.Windows.Forms.Padding(4)
        Me.RecDateTxt.Name = "RecDateTxt"
        Me.RecDateTxt.Size = New System.Drawing.Size(88, 22)
        Me.RecDateTxt.TabIndex = 14
        '
        'GroupBox16
        '
        Me.GroupBox16.Controls.Add(Me.SentToTxt)
        Me.GroupBox16.Location = New System.Drawing.Point(577, 606)
        Me.GroupBox16.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox16.Size = New System.Drawing.Size(143, 59)
        Me.GroupBox16.TabIndex = 1
        Me.GroupBox16.TabStop = False
        Me.GroupBox16.Text = "SENT TO"
        '
        'SentToTxt
        '
        Me.SentToTxt.Location = New System.Drawing.Point(19, 20)
        Me.SentToTxt.Margin = New System.Windows.Forms.Padding(4)
        Me.SentToTxt.Name = "SentToTxt"
        Me.SentToTxt.Size = New System.Drawing.Size(88, 22)
        Me.SentToTxt.TabIndex = 15
        '
        'GroupBox17
        '
        Me.GroupBox17.Controls.Add(Me.SentNetTxt)
        Me.GroupBox17.Location = New System.Drawing.Point(728, 606)
        Me.GroupBox17.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox17.Name = "GroupBox17"
        Me.GroupBox17.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox17.Size = New System.Drawing.Size(105, 57)
        Me.GroupBox17.TabIndex = 14
        Me.GroupBox17.TabStop = False
        Me.GroupBox17.Text = "NET"
        '
        'SentNetTxt
        '
        Me.SentNetTxt.Location = New System.Drawing.Point(8, 20)
        Me.SentNetTxt.Margin = New System.Windows.Forms.Padding(4)
        Me.SentNetTxt.Name = "SentNetTxt"
        Me.SentNetTxt.Size = New System.Drawing.Size(73, 22)
        Me.SentNetTxt.TabIndex = 16
        '
        'GroupBox18
        '
        Me.GroupBox18.Controls.Add(Me.SentDateTxt)
        Me.GroupBox18.Location = New System.Drawing.Point(843, 606)
        Me.GroupBox18.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox18.Name = "GroupBox18"
        Me.GroupBox18.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox18.Size = New System.Drawing.Size(120, 57)
        Me.GroupBox18.TabIndex = 15
        Me.GroupBox18.TabStop = False
        Me.GroupBox18.Text = "DATE/TIME"
        '
        'SentDateTxt
        '
        Me.SentDateTxt.Location = New System.Drawing.Point(16, 23)
        Me.SentDateTxt.Margin = New System.Windows.Forms.Padding(4)
        Me.SentDateTxt.Name = "SentDateTxt"
        Me.SentDateTxt.Size = New System.Drawing.Size(76, 22)
        Me.SentDateTxt.TabIndex = 17
        '
        'GroupBox19
        '
        Me.GroupBox19.Controls.Add(Me.OrgInfoTxt)
        Me.GroupBox19.Location = New System.Drawing.Point(27, 672)
        Me.GroupBox19.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox19.Name = "GroupBox19"
        Me.GroupBox19.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox19.Size = New System.Drawing.Size(525, 96)
        Me.GroupBox19.TabIndex = 16
        Me.GroupBox19.TabStop = False
        Me.GroupBox19.Text = "ORIG - FROM (DATE/TIME/Name/Address/City/Tel ) one per line"
        '
        'OrgInfoTxt
        '
        Me.OrgInfoTxt.Location = New System.Drawing.Point(17, 23)
        Me.OrgInfoTxt.Margin = New System.Windows.Forms.Padding(4)
        Me.OrgInfoTxt.Multiline = True
        Me.OrgInfoTxt.Name = "OrgInfoTxt"
        Me.OrgInfoTxt.Size = New System.Drawing.Size(488, 59)
        Me.OrgInfoTxt.TabIndex = 18
        '
        'GroupBox20
        '
        Me.GroupBox20.Controls.Add(Me.DlvdTxt)
        Me.GroupBox20.Location = New System.Drawing.Point(577, 672)
        Me.GroupBox20.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox20.Name = "GroupBox20"
        Me.GroupBox20.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox20.Size = New System.Drawing.Size(525, 96)
        Me.GroupBox20.TabIndex = 17
        Me.GroupBox20.TabStop = False
        Me.GroupBox20.Text = "DLVD - TO (DATE/TIME/Name/Address/City/Tel ) one per line"
        '
        'DlvdTxt
        '
        Me.DlvdTxt.Location = New System.Drawing.Point(19, 30)
        Me.DlvdTxt.Margin = New System.Windows.Forms.Padding(4)
        Me.DlvdTxt.Multiline = True
        Me.DlvdTxt.Name = "DlvdTxt"
        Me.DlvdTxt.Size = New System.Drawing.Size(481, 53)
        Me.DlvdTxt.TabIndex = 19
        '
        'OkCmd
        '
        Me.OkCmd.Location = New System.Drawing.Point(595, 86)
        Me.OkCmd.Margin = New System.Windows.Forms.Padding(4)
        Me.OkCmd.Name = "OkCmd"
        Me.OkCmd.Size = New System.Drawing.Size(81, 28)
        Me.OkCmd.TabIndex = 20
        Me.OkCmd.Text = "Ok"
        Me.OkCmd.UseVisualStyleBackColor = True
        '
        'CancelCmd
        '
        Me.CancelCmd.Location = New System.Drawing.Point(595, 123)
        Me.CancelCmd.Margin = New System.Windows.Forms.Padding(4)
        Me.CancelCmd.Name = "CancelCmd"
        Me.CancelCmd.Size = New System.Drawing.Size(81, 28)
        Me.CancelCmd.TabIndex = 21
        Me.CancelCmd.Text = "Cancel"
        Me.CancelCmd.UseVisualStyleBackColor = True
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.RadioGramsLst)
        Me.GroupBox10.Location = New System.Drawing.Point(684, 69)
        Me.GroupBox10.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox10.Size = New System.Drawing.Size(417, 158)
        Me.GroupBox10.TabIndex = 22
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "RadioGrams"
        '
        'RadioGramsLst
        '
        Me.RadioGramsLst.FormattingEnabled = True
        Me.RadioGramsLst.ItemHeight = 16
        Me.RadioGramsLst.Items.AddRange(New Object() {"Everyone safe here. Please don't worry.", "Coming home as soon as possible.", "Am in _____ hospital. Receiving excellent care.", "Only slight property damage here. Do not be concerned about disaster reports.", "Am moving to new location. Send no further mail or communication.Will inform you of new addre" & _
                        "ss when relocated.", "Will contact you as soon as possible.", "Please reply by Amateur Radio. Through the amateur delivering this message. This is a free publ" & _
                        "ic service.", "Need additional _____ mobile or portable equipment for immediate emergency use.", "Additional _____ radio operators needed to assist with emergency at this location.", "Please contact _____. Advise to standby and provide further emergency information, instruction" & _
                        "s, or assistance.", "Establish Amateur Radio emergency communications with _____ on _____ MHz", "Anxious to hear from you. No word in some time. Please contact me as soon as possible.", "Medical emergency situation exists here.", "Situation here becoming critical. Losses and damage from _____ increasing.", "Please advise your condition and what help is needed.", "Property damage very severe in this area.", "REACT communications services also available. Establish REACT communication with _____ on c" & _
                        "hannel _____.", "Please contact me as soon as possible. at ________.", "Request health and welfare report on _____. (State name, address and telephone number.)", "Temporarily stranded. Will need some assistance. Please contact me at _____.", "Search and Rescue assistance is needed by local authorities here. Advise availability.", "Need accurate information on the extent and type of conditions now existing at your location. " & _
                        "Please furnish this information and reply without delay.", "Report at once the accessibility and best way to reach your location.", "Evacuation of residents from this area urgently needed. Advise plans for help.", "Furnish as soon as possible the weather conditions at your locaton.", "Help and care for evacuation of sick and injured from this location needed at once."})
        Me.RadioGramsLst.Location = New System.Drawing.Point(8, 26)
        Me.RadioGramsLst.Margin = New System.Windows.Forms.Padding(4)
        Me.RadioGramsLst.Name = "RadioGramsLst"
        Me.RadioGramsLst.Size = New System.Drawing.Size(395, 116)
        Me.RadioGramsLst.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.RadioGramsLst, "Double Click Radio Gram  Item to put into Message Text")
        '
        'SignatureTxt
        '
        Me.SignatureTxt.Location = New System.Drawing.Point(45, 576)
        Me.SignatureTxt.Margin = New System.Windows.Forms.Padding(4)
        Me.SignatureTxt.Name = "SignatureTxt"
        Me.SignatureTxt.Size = New System.Drawing.Size(391, 22)
        Me.SignatureTxt.TabIndex = 23
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(41, 556)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(77, 17)
        Me.Label1.TabIndex = 24
        Me.Label1.Text = "Singnature"
        '
        'PrintCmd
        '
        Me.PrintCmd.Location = New System.Drawing.Point(595, 160)
        Me.PrintCmd.Margin = New System.Windows.Forms.Padding(4)
        Me.PrintCmd.Name = "PrintCmd"
        Me.PrintCmd.Size = New System.Drawing.Size(81, 28)
        Me.PrintCmd.TabIndex = 25
        Me.PrintCmd.Text = "Print"
        Me.PrintCmd.UseVisualStyleBackColor = True
        '
        'NtsFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.AutoScrollMinSize = New System.Drawing.Size(1141, 850)
        Me.ClientSize = New System.Drawing.Size(1135, 757)
        Me.ControlBox = False
        Me.Controls.Add(Me.PrintCmd)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.SignatureTxt)
        Me.Controls.Add(Me.GroupBox10)
        Me.Controls.Add(Me.CancelCmd)
        Me.Controls.Add(Me.OkCmd)
        Me.Controls.Add(Me.GroupBox20)
        Me.Controls.Add(Me.GroupBox19)
        Me.Controls.Add(Me.GroupBox18)
        Me.Controls.Add(Me.GroupBox17)
        Me.Controls.Add(Me.GroupBox16)
        Me.Controls.Add(Me.GroupBox15)
        Me.Controls.Add(Me.GroupBox14)
        Me.Controls.Add(Me.GroupBox13)
        Me.Controls.Add(Me.GroupBox12)
        Me.Controls.Add(Me.GroupBox11)
        Me.Controls.Add(Me.GroupBox9)
        Me.Controls.Add(Me.GroupBox8)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "NtsFrm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "NtsFrm"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox15.PerformLayout()
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox16.PerformLayout()
        Me.GroupBox17.ResumeLayout(False)
        Me.GroupBox17.PerformLayout()
        Me.GroupBox18.ResumeLayout(False)
        Me.GroupBox18.PerformLayout()
        Me.GroupBox19.ResumeLayout(False)
        Me.GroupBox19.PerformLayout()
        Me.GroupBox20.ResumeLayout(False)
        Me.GroupBox20.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents NrTxt As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents PrecCombo As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents HandCombo As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents StnOrigTxt As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckTxt As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents PlaceOrigTxt As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents TimeTxt As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents DayTxt As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents AddresseTxt As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents MsgTxt As System.Windows.Forms.TextBox
    Friend WithEvents MonthTxt As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    Friend WithEvents RecFromTxt As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox14 As System.Windows.Forms.GroupBox
    Friend WithEvents RecNetTxt As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox15 As System.Windows.Forms.GroupBox
    Friend WithEvents RecDateTxt As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox16 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox17 As System.Windows.Forms.GroupBox
    Friend WithEvents SentNetTxt As System.Windows.Forms.TextBox
    Friend WithEvents SentToTxt As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox18 As System.Windows.Forms.GroupBox
    Friend WithEvents SentDateTxt As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox19 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox20 As System.Windows.Forms.GroupBox
    Friend WithEvents OrgInfoTxt As System.Windows.Forms.TextBox
    Friend WithEvents DlvdTxt As System.Windows.Forms.TextBox
    Friend WithEvents OkCmd As System.Windows.Forms.Button
    Friend WithEvents CancelCmd As System.Windows.Forms.Button
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioGramsLst As System.Windows.Forms.ListBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents SignatureTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PrintCmd As System.Windows.Forms.Button
End Class
