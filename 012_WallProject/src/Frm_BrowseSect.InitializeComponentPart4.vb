Partial Public Class Frm_BrowseSect
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart4()
        Me.Label66.Text = "类型"
        Me.TabPage4.Controls.Add(Me.GroupBox4)
        Me.TabPage4.Location = New System.Drawing.Point(4, 21)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(534, 295)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "竖直通长筋"
        Me.TabPage4.Visible = False
        Me.GroupBox4.Controls.Add(Me.txtLengthwaysBound7)
        Me.GroupBox4.Controls.Add(Me.Label67)
        Me.GroupBox4.Controls.Add(Me.txtLengthwaysBound8)
        Me.GroupBox4.Controls.Add(Me.Label68)
        Me.GroupBox4.Controls.Add(Me.txtLengthwaysBound9)
        Me.GroupBox4.Controls.Add(Me.Label69)
        Me.GroupBox4.Controls.Add(Me.txtLengthwaysSteel7)
        Me.GroupBox4.Controls.Add(Me.Label70)
        Me.GroupBox4.Controls.Add(Me.txtLengthwaysSteel9)
        Me.GroupBox4.Controls.Add(Me.txtLengthwaysSteel8)
        Me.GroupBox4.Controls.Add(Me.txtLengthwaysCode9)
        Me.GroupBox4.Controls.Add(Me.labLengthways9)
        Me.GroupBox4.Controls.Add(Me.txtLengthwaysCode8)
        Me.GroupBox4.Controls.Add(Me.labLengthways8)
        Me.GroupBox4.Controls.Add(Me.txtLengthwaysCode7)
        Me.GroupBox4.Controls.Add(Me.labLengthways7)
        Me.GroupBox4.Controls.Add(Me.ctlLengthways9)
        Me.GroupBox4.Controls.Add(Me.ctlLengthways8)
        Me.GroupBox4.Controls.Add(Me.ctlLengthways7)
        Me.GroupBox4.Controls.Add(Me.Label74)
        Me.GroupBox4.Controls.Add(Me.Label75)
        Me.GroupBox4.Controls.Add(Me.txtLengthwaysBound4)
        Me.GroupBox4.Controls.Add(Me.Label76)
        Me.GroupBox4.Controls.Add(Me.txtLengthwaysBound5)
        Me.GroupBox4.Controls.Add(Me.Label77)
        Me.GroupBox4.Controls.Add(Me.txtLengthwaysBound6)
        Me.GroupBox4.Controls.Add(Me.Label78)
        Me.GroupBox4.Controls.Add(Me.txtLengthwaysSteel4)
        Me.GroupBox4.Controls.Add(Me.Label79)
        Me.GroupBox4.Controls.Add(Me.txtLengthwaysSteel6)
        Me.GroupBox4.Controls.Add(Me.txtLengthwaysSteel5)
        Me.GroupBox4.Controls.Add(Me.txtLengthwaysCode6)
        Me.GroupBox4.Controls.Add(Me.labLengthways6)
        Me.GroupBox4.Controls.Add(Me.txtLengthwaysCode5)
        Me.GroupBox4.Controls.Add(Me.labLengthways5)
        Me.GroupBox4.Controls.Add(Me.txtLengthwaysCode4)
        Me.GroupBox4.Controls.Add(Me.labLengthways4)
        Me.GroupBox4.Controls.Add(Me.ctlLengthways6)
        Me.GroupBox4.Controls.Add(Me.ctlLengthways5)
        Me.GroupBox4.Controls.Add(Me.ctlLengthways4)
        Me.GroupBox4.Controls.Add(Me.Label83)
        Me.GroupBox4.Controls.Add(Me.Label84)
        Me.GroupBox4.Controls.Add(Me.txtLengthwaysBound1)
        Me.GroupBox4.Controls.Add(Me.Label85)
        Me.GroupBox4.Controls.Add(Me.txtLengthwaysBound2)
        Me.GroupBox4.Controls.Add(Me.Label86)
        Me.GroupBox4.Controls.Add(Me.txtLengthwaysBound3)
        Me.GroupBox4.Controls.Add(Me.Label87)
        Me.GroupBox4.Controls.Add(Me.txtLengthwaysSteel1)
        Me.GroupBox4.Controls.Add(Me.Label88)
        Me.GroupBox4.Controls.Add(Me.txtLengthwaysSteel3)
        Me.GroupBox4.Controls.Add(Me.txtLengthwaysSteel2)
        Me.GroupBox4.Controls.Add(Me.txtLengthwaysCode3)
        Me.GroupBox4.Controls.Add(Me.labLengthways3)
        Me.GroupBox4.Controls.Add(Me.txtLengthwaysCode2)
        Me.GroupBox4.Controls.Add(Me.labLengthways2)
        Me.GroupBox4.Controls.Add(Me.txtLengthwaysCode1)
        Me.GroupBox4.Controls.Add(Me.labLengthways1)
        Me.GroupBox4.Controls.Add(Me.ctlLengthways3)
        Me.GroupBox4.Controls.Add(Me.ctlLengthways2)
        Me.GroupBox4.Controls.Add(Me.ctlLengthways1)
        Me.GroupBox4.Controls.Add(Me.Label92)
        Me.GroupBox4.Controls.Add(Me.Label93)
        Me.GroupBox4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox4.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(534, 295)
        Me.GroupBox4.TabIndex = 4
        Me.GroupBox4.TabStop = False
        Me.txtLengthwaysBound7.Location = New System.Drawing.Point(120, 272)
        Me.txtLengthwaysBound7.Name = "txtLengthwaysBound7"
        Me.txtLengthwaysBound7.Size = New System.Drawing.Size(62, 21)
        Me.txtLengthwaysBound7.TabIndex = 118
        Me.txtLengthwaysBound7.Tag = "7"
        Me.txtLengthwaysBound7.Text = "TextBox3"
        Me.Label67.Location = New System.Drawing.Point(94, 277)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(29, 16)
        Me.Label67.TabIndex = 119
        Me.Label67.Text = "范围"
        Me.txtLengthwaysBound8.Location = New System.Drawing.Point(300, 272)
        Me.txtLengthwaysBound8.Name = "txtLengthwaysBound8"
        Me.txtLengthwaysBound8.Size = New System.Drawing.Size(62, 21)
        Me.txtLengthwaysBound8.TabIndex = 116
        Me.txtLengthwaysBound8.Tag = "8"
        Me.txtLengthwaysBound8.Text = "TextBox3"
        Me.Label68.Location = New System.Drawing.Point(272, 277)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(32, 16)
        Me.Label68.TabIndex = 117
        Me.Label68.Text = "范围"
        Me.txtLengthwaysBound9.Location = New System.Drawing.Point(480, 272)
        Me.txtLengthwaysBound9.Name = "txtLengthwaysBound9"
        Me.txtLengthwaysBound9.Size = New System.Drawing.Size(62, 21)
        Me.txtLengthwaysBound9.TabIndex = 114
        Me.txtLengthwaysBound9.Tag = "9"
        Me.txtLengthwaysBound9.Text = "TextBox3"
        Me.Label69.Location = New System.Drawing.Point(454, 277)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(32, 16)
        Me.Label69.TabIndex = 115
        Me.Label69.Text = "范围"
        Me.txtLengthwaysSteel7.Location = New System.Drawing.Point(32, 272)
        Me.txtLengthwaysSteel7.Name = "txtLengthwaysSteel7"
        Me.txtLengthwaysSteel7.Size = New System.Drawing.Size(62, 21)
        Me.txtLengthwaysSteel7.TabIndex = 108
        Me.txtLengthwaysSteel7.Tag = "7"
        Me.txtLengthwaysSteel7.Text = "TextBox1"
        Me.Label70.Location = New System.Drawing.Point(4, 277)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(56, 16)
        Me.Label70.TabIndex = 111
        Me.Label70.Text = "类型"
        Me.txtLengthwaysSteel9.Location = New System.Drawing.Point(393, 272)
        Me.txtLengthwaysSteel9.Name = "txtLengthwaysSteel9"
        Me.txtLengthwaysSteel9.Size = New System.Drawing.Size(62, 21)
        Me.txtLengthwaysSteel9.TabIndex = 110
        Me.txtLengthwaysSteel9.Tag = "9"
        Me.txtLengthwaysSteel9.Text = "TextBox3"
        Me.txtLengthwaysSteel8.Location = New System.Drawing.Point(209, 272)
        Me.txtLengthwaysSteel8.Name = "txtLengthwaysSteel8"
        Me.txtLengthwaysSteel8.Size = New System.Drawing.Size(62, 21)
        Me.txtLengthwaysSteel8.TabIndex = 109
        Me.txtLengthwaysSteel8.Tag = "8"
        Me.txtLengthwaysSteel8.Text = "TextBox2"
        Me.txtLengthwaysCode9.BackColor = System.Drawing.SystemColors.MenuText
        Me.txtLengthwaysCode9.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLengthwaysCode9.ForeColor = System.Drawing.Color.Red
        Me.txtLengthwaysCode9.Location = New System.Drawing.Point(405, 256)
        Me.txtLengthwaysCode9.Name = "txtLengthwaysCode9"
        Me.txtLengthwaysCode9.Size = New System.Drawing.Size(88, 14)
        Me.txtLengthwaysCode9.TabIndex = 107
        Me.txtLengthwaysCode9.Tag = "9"
        Me.txtLengthwaysCode9.Text = ""
        Me.labLengthways9.BackColor = System.Drawing.Color.Black
        Me.labLengthways9.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labLengthways9.ForeColor = System.Drawing.Color.Aqua
        Me.labLengthways9.Location = New System.Drawing.Point(365, 256)
        Me.labLengthways9.Name = "labLengthways9"
        Me.labLengthways9.Size = New System.Drawing.Size(56, 14)
        Me.labLengthways9.TabIndex = 106
        Me.labLengthways9.Text = "编号 ="
        Me.txtLengthwaysCode8.BackColor = System.Drawing.SystemColors.MenuText
        Me.txtLengthwaysCode8.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLengthwaysCode8.ForeColor = System.Drawing.Color.Red
        Me.txtLengthwaysCode8.Location = New System.Drawing.Point(225, 256)
        Me.txtLengthwaysCode8.Name = "txtLengthwaysCode8"
        Me.txtLengthwaysCode8.Size = New System.Drawing.Size(96, 14)
        Me.txtLengthwaysCode8.TabIndex = 105
        Me.txtLengthwaysCode8.Tag = "8"
        Me.txtLengthwaysCode8.Text = ""
        Me.labLengthways8.BackColor = System.Drawing.Color.Black
        Me.labLengthways8.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labLengthways8.ForeColor = System.Drawing.Color.Aqua
        Me.labLengthways8.Location = New System.Drawing.Point(185, 256)
        Me.labLengthways8.Name = "labLengthways8"
        Me.labLengthways8.Size = New System.Drawing.Size(64, 14)
        Me.labLengthways8.TabIndex = 104
        Me.labLengthways8.Text = "编号 ="
        Me.txtLengthwaysCode7.BackColor = System.Drawing.SystemColors.MenuText
        Me.txtLengthwaysCode7.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLengthwaysCode7.ForeColor = System.Drawing.Color.Red
        Me.txtLengthwaysCode7.Location = New System.Drawing.Point(49, 256)
        Me.txtLengthwaysCode7.Name = "txtLengthwaysCode7"
        Me.txtLengthwaysCode7.Size = New System.Drawing.Size(88, 14)
        Me.txtLengthwaysCode7.TabIndex = 103
        Me.txtLengthwaysCode7.Tag = "7"
        Me.txtLengthwaysCode7.Text = ""
        Me.labLengthways7.BackColor = System.Drawing.Color.Black
        Me.labLengthways7.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labLengthways7.ForeColor = System.Drawing.Color.Aqua
        Me.labLengthways7.Location = New System.Drawing.Point(9, 256)
        Me.labLengthways7.Name = "labLengthways7"
        Me.labLengthways7.Size = New System.Drawing.Size(60, 14)
        Me.labLengthways7.TabIndex = 102
        Me.labLengthways7.Text = "编号 ="
        Me.ctlLengthways9.Location = New System.Drawing.Point(365, 200)
        Me.ctlLengthways9.Name = "ctlLengthways9"
        Me.ctlLengthways9.Size = New System.Drawing.Size(176, 72)
        Me.ctlLengthways9.TabIndex = 101
        Me.ctlLengthways9.Tag = "9"
        Me.ctlLengthways8.Location = New System.Drawing.Point(185, 200)
        Me.ctlLengthways8.Name = "ctlLengthways8"
        Me.ctlLengthways8.Size = New System.Drawing.Size(176, 72)
        Me.ctlLengthways8.TabIndex = 100
        Me.ctlLengthways8.Tag = "8"
        Me.ctlLengthways7.Location = New System.Drawing.Point(6, 200)
        Me.ctlLengthways7.Name = "ctlLengthways7"
        Me.ctlLengthways7.Size = New System.Drawing.Size(176, 72)
        Me.ctlLengthways7.TabIndex = 99
        Me.ctlLengthways7.Tag = "7"
        Me.Label74.Location = New System.Drawing.Point(183, 277)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(32, 16)
        Me.Label74.TabIndex = 112
        Me.Label74.Text = "类型"
        Me.Label75.Location = New System.Drawing.Point(365, 277)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(32, 16)
        Me.Label75.TabIndex = 113
        Me.Label75.Text = "类型"
        Me.txtLengthwaysBound4.Location = New System.Drawing.Point(120, 176)
        Me.txtLengthwaysBound4.Name = "txtLengthwaysBound4"
        Me.txtLengthwaysBound4.Size = New System.Drawing.Size(62, 21)
        Me.txtLengthwaysBound4.TabIndex = 97
        Me.txtLengthwaysBound4.Tag = "4"
        Me.txtLengthwaysBound4.Text = "TextBox3"
        Me.Label76.Location = New System.Drawing.Point(94, 181)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(29, 16)
        Me.Label76.TabIndex = 98
        Me.Label76.Text = "范围"
        Me.txtLengthwaysBound5.Location = New System.Drawing.Point(300, 176)
        Me.txtLengthwaysBound5.Name = "txtLengthwaysBound5"
        Me.txtLengthwaysBound5.Size = New System.Drawing.Size(62, 21)
        Me.txtLengthwaysBound5.TabIndex = 95
        Me.txtLengthwaysBound5.Tag = "5"
        Me.txtLengthwaysBound5.Text = "TextBox3"
        Me.Label77.Location = New System.Drawing.Point(272, 181)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(32, 16)
        Me.Label77.TabIndex = 96
        Me.Label77.Text = "范围"
        Me.txtLengthwaysBound6.Location = New System.Drawing.Point(480, 176)
        Me.txtLengthwaysBound6.Name = "txtLengthwaysBound6"
        Me.txtLengthwaysBound6.Size = New System.Drawing.Size(62, 21)
        Me.txtLengthwaysBound6.TabIndex = 93
        Me.txtLengthwaysBound6.Tag = "6"
        Me.txtLengthwaysBound6.Text = "TextBox3"
        Me.Label78.Location = New System.Drawing.Point(454, 181)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(32, 16)
        Me.Label78.TabIndex = 94
        Me.Label78.Text = "范围"
        Me.txtLengthwaysSteel4.Location = New System.Drawing.Point(32, 176)
        Me.txtLengthwaysSteel4.Name = "txtLengthwaysSteel4"
        Me.txtLengthwaysSteel4.Size = New System.Drawing.Size(62, 21)
        Me.txtLengthwaysSteel4.TabIndex = 87
        Me.txtLengthwaysSteel4.Tag = "4"
        Me.txtLengthwaysSteel4.Text = "TextBox1"
        Me.Label79.Location = New System.Drawing.Point(4, 181)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(56, 16)
        Me.Label79.TabIndex = 90
        Me.Label79.Text = "类型"
        Me.txtLengthwaysSteel6.Location = New System.Drawing.Point(393, 176)
        Me.txtLengthwaysSteel6.Name = "txtLengthwaysSteel6"
        Me.txtLengthwaysSteel6.Size = New System.Drawing.Size(62, 21)
        Me.txtLengthwaysSteel6.TabIndex = 89
        Me.txtLengthwaysSteel6.Tag = "6"
        Me.txtLengthwaysSteel6.Text = "TextBox3"
        Me.txtLengthwaysSteel5.Location = New System.Drawing.Point(209, 176)
        Me.txtLengthwaysSteel5.Name = "txtLengthwaysSteel5"
        Me.txtLengthwaysSteel5.Size = New System.Drawing.Size(62, 21)
        Me.txtLengthwaysSteel5.TabIndex = 88
        Me.txtLengthwaysSteel5.Tag = "5"
        Me.txtLengthwaysSteel5.Text = "TextBox2"
        Me.txtLengthwaysCode6.BackColor = System.Drawing.SystemColors.MenuText
        Me.txtLengthwaysCode6.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLengthwaysCode6.ForeColor = System.Drawing.Color.Red
        Me.txtLengthwaysCode6.Location = New System.Drawing.Point(405, 160)
        Me.txtLengthwaysCode6.Name = "txtLengthwaysCode6"
        Me.txtLengthwaysCode6.Size = New System.Drawing.Size(88, 14)
        Me.txtLengthwaysCode6.TabIndex = 86
        Me.txtLengthwaysCode6.Tag = "6"
        Me.txtLengthwaysCode6.Text = ""
        Me.labLengthways6.BackColor = System.Drawing.Color.Black
        Me.labLengthways6.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labLengthways6.ForeColor = System.Drawing.Color.Aqua
        Me.labLengthways6.Location = New System.Drawing.Point(365, 160)
        Me.labLengthways6.Name = "labLengthways6"
        Me.labLengthways6.Size = New System.Drawing.Size(56, 14)
        Me.labLengthways6.TabIndex = 85
        Me.labLengthways6.Text = "编号 ="
        Me.txtLengthwaysCode5.BackColor = System.Drawing.SystemColors.MenuText
        Me.txtLengthwaysCode5.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLengthwaysCode5.ForeColor = System.Drawing.Color.Red
        Me.txtLengthwaysCode5.Location = New System.Drawing.Point(225, 160)
        Me.txtLengthwaysCode5.Name = "txtLengthwaysCode5"
        Me.txtLengthwaysCode5.Size = New System.Drawing.Size(96, 14)
        Me.txtLengthwaysCode5.TabIndex = 84
        Me.txtLengthwaysCode5.Tag = "5"
        Me.txtLengthwaysCode5.Text = ""
        Me.labLengthways5.BackColor = System.Drawing.Color.Black
        Me.labLengthways5.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labLengthways5.ForeColor = System.Drawing.Color.Aqua
        Me.labLengthways5.Location = New System.Drawing.Point(185, 160)
        Me.labLengthways5.Name = "labLengthways5"
        Me.labLengthways5.Size = New System.Drawing.Size(64, 14)
        Me.labLengthways5.TabIndex = 83
        Me.labLengthways5.Text = "编号 ="
        Me.txtLengthwaysCode4.BackColor = System.Drawing.SystemColors.MenuText
        Me.txtLengthwaysCode4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLengthwaysCode4.ForeColor = System.Drawing.Color.Red
        Me.txtLengthwaysCode4.Location = New System.Drawing.Point(49, 160)
        Me.txtLengthwaysCode4.Name = "txtLengthwaysCode4"
        Me.txtLengthwaysCode4.Size = New System.Drawing.Size(88, 14)
        Me.txtLengthwaysCode4.TabIndex = 82
        Me.txtLengthwaysCode4.Tag = "4"
        Me.txtLengthwaysCode4.Text = ""
        Me.labLengthways4.BackColor = System.Drawing.Color.Black
        Me.labLengthways4.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labLengthways4.ForeColor = System.Drawing.Color.Aqua
        Me.labLengthways4.Location = New System.Drawing.Point(9, 160)
        Me.labLengthways4.Name = "labLengthways4"
        Me.labLengthways4.Size = New System.Drawing.Size(60, 14)
        Me.labLengthways4.TabIndex = 81
        Me.labLengthways4.Text = "编号 ="
        Me.ctlLengthways6.Location = New System.Drawing.Point(365, 104)
        Me.ctlLengthways6.Name = "ctlLengthways6"
        Me.ctlLengthways6.Size = New System.Drawing.Size(176, 72)
        Me.ctlLengthways6.TabIndex = 80
        Me.ctlLengthways6.Tag = "6"
        Me.ctlLengthways5.Location = New System.Drawing.Point(185, 104)
        Me.ctlLengthways5.Name = "ctlLengthways5"
        Me.ctlLengthways5.Size = New System.Drawing.Size(176, 72)
        Me.ctlLengthways5.TabIndex = 79
        Me.ctlLengthways5.Tag = "5"
        Me.ctlLengthways4.Location = New System.Drawing.Point(6, 104)
        Me.ctlLengthways4.Name = "ctlLengthways4"
        Me.ctlLengthways4.Size = New System.Drawing.Size(176, 72)
        Me.ctlLengthways4.TabIndex = 78
        Me.ctlLengthways4.Tag = "4"
        Me.Label83.Location = New System.Drawing.Point(183, 181)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(32, 16)
        Me.Label83.TabIndex = 91
        Me.Label83.Text = "类型"
        Me.Label84.Location = New System.Drawing.Point(365, 181)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(32, 16)
        Me.Label84.TabIndex = 92
        Me.Label84.Text = "类型"
        Me.txtLengthwaysBound1.Location = New System.Drawing.Point(119, 80)
        Me.txtLengthwaysBound1.Name = "txtLengthwaysBound1"
        Me.txtLengthwaysBound1.Size = New System.Drawing.Size(62, 21)
        Me.txtLengthwaysBound1.TabIndex = 76
        Me.txtLengthwaysBound1.Tag = "1"
        Me.txtLengthwaysBound1.Text = "TextBox3"
        Me.Label85.Location = New System.Drawing.Point(93, 85)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(29, 16)
        Me.Label85.TabIndex = 77
        Me.Label85.Text = "范围"
        Me.txtLengthwaysBound2.Location = New System.Drawing.Point(299, 80)
        Me.txtLengthwaysBound2.Name = "txtLengthwaysBound2"
        Me.txtLengthwaysBound2.Size = New System.Drawing.Size(62, 21)
        Me.txtLengthwaysBound2.TabIndex = 74
        Me.txtLengthwaysBound2.Tag = "2"
        Me.txtLengthwaysBound2.Text = "TextBox3"
        Me.Label86.Location = New System.Drawing.Point(271, 85)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(32, 16)
        Me.Label86.TabIndex = 75
        Me.Label86.Text = "范围"
        Me.txtLengthwaysBound3.Location = New System.Drawing.Point(479, 80)
        Me.txtLengthwaysBound3.Name = "txtLengthwaysBound3"
        Me.txtLengthwaysBound3.Size = New System.Drawing.Size(62, 21)
        Me.txtLengthwaysBound3.TabIndex = 72
        Me.txtLengthwaysBound3.Tag = "3"
        Me.txtLengthwaysBound3.Text = "TextBox3"
        Me.Label87.Location = New System.Drawing.Point(453, 85)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(32, 16)
        Me.Label87.TabIndex = 73
        Me.Label87.Text = "范围"
        Me.txtLengthwaysSteel1.Location = New System.Drawing.Point(31, 80)
        Me.txtLengthwaysSteel1.Name = "txtLengthwaysSteel1"
        Me.txtLengthwaysSteel1.Size = New System.Drawing.Size(62, 21)
        Me.txtLengthwaysSteel1.TabIndex = 46
        Me.txtLengthwaysSteel1.Tag = "1"
        Me.txtLengthwaysSteel1.Text = "TextBox1"
        Me.Label88.Location = New System.Drawing.Point(3, 85)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(56, 16)
        Me.Label88.TabIndex = 62
        Me.Label88.Text = "类型"
        Me.txtLengthwaysSteel3.Location = New System.Drawing.Point(392, 80)
        Me.txtLengthwaysSteel3.Name = "txtLengthwaysSteel3"
        Me.txtLengthwaysSteel3.Size = New System.Drawing.Size(62, 21)
        Me.txtLengthwaysSteel3.TabIndex = 48
        Me.txtLengthwaysSteel3.Tag = "3"
        Me.txtLengthwaysSteel3.Text = "TextBox3"
        Me.txtLengthwaysSteel2.Location = New System.Drawing.Point(208, 80)
        Me.txtLengthwaysSteel2.Name = "txtLengthwaysSteel2"
        Me.txtLengthwaysSteel2.Size = New System.Drawing.Size(62, 21)
        Me.txtLengthwaysSteel2.TabIndex = 47
        Me.txtLengthwaysSteel2.Tag = "2"
        Me.txtLengthwaysSteel2.Text = "TextBox2"
        Me.txtLengthwaysCode3.BackColor = System.Drawing.SystemColors.MenuText
        Me.txtLengthwaysCode3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLengthwaysCode3.ForeColor = System.Drawing.Color.Red
        Me.txtLengthwaysCode3.Location = New System.Drawing.Point(404, 64)
        Me.txtLengthwaysCode3.Name = "txtLengthwaysCode3"
        Me.txtLengthwaysCode3.Size = New System.Drawing.Size(88, 14)
        Me.txtLengthwaysCode3.TabIndex = 21
        Me.txtLengthwaysCode3.Tag = "3"
        Me.txtLengthwaysCode3.Text = ""
        Me.labLengthways3.BackColor = System.Drawing.Color.Black
        Me.labLengthways3.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labLengthways3.ForeColor = System.Drawing.Color.Aqua
        Me.labLengthways3.Location = New System.Drawing.Point(364, 64)
        Me.labLengthways3.Name = "labLengthways3"
        Me.labLengthways3.Size = New System.Drawing.Size(56, 14)
        Me.labLengthways3.TabIndex = 20
        Me.labLengthways3.Text = "编号 ="
        Me.txtLengthwaysCode2.BackColor = System.Drawing.SystemColors.MenuText
        Me.txtLengthwaysCode2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLengthwaysCode2.ForeColor = System.Drawing.Color.Red
        Me.txtLengthwaysCode2.Location = New System.Drawing.Point(224, 64)
        Me.txtLengthwaysCode2.Name = "txtLengthwaysCode2"
        Me.txtLengthwaysCode2.Size = New System.Drawing.Size(96, 14)
        Me.txtLengthwaysCode2.TabIndex = 19
        Me.txtLengthwaysCode2.Tag = "2"
        Me.txtLengthwaysCode2.Text = ""
        Me.labLengthways2.BackColor = System.Drawing.Color.Black
        Me.labLengthways2.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labLengthways2.ForeColor = System.Drawing.Color.Aqua
        Me.labLengthways2.Location = New System.Drawing.Point(184, 64)
        Me.labLengthways2.Name = "labLengthways2"
        Me.labLengthways2.Size = New System.Drawing.Size(64, 14)
        Me.labLengthways2.TabIndex = 18
        Me.labLengthways2.Text = "编号 ="
        Me.txtLengthwaysCode1.BackColor = System.Drawing.SystemColors.MenuText
        Me.txtLengthwaysCode1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLengthwaysCode1.ForeColor = System.Drawing.Color.Red
        Me.txtLengthwaysCode1.Location = New System.Drawing.Point(48, 64)
        Me.txtLengthwaysCode1.Name = "txtLengthwaysCode1"
        Me.txtLengthwaysCode1.Size = New System.Drawing.Size(88, 14)
        Me.txtLengthwaysCode1.TabIndex = 17
        Me.txtLengthwaysCode1.Tag = "1"
        Me.txtLengthwaysCode1.Text = ""
        Me.labLengthways1.BackColor = System.Drawing.Color.Black
        Me.labLengthways1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labLengthways1.ForeColor = System.Drawing.Color.Aqua
        Me.labLengthways1.Location = New System.Drawing.Point(8, 64)
        Me.labLengthways1.Name = "labLengthways1"
        Me.labLengthways1.Size = New System.Drawing.Size(60, 14)
        Me.labLengthways1.TabIndex = 16
        Me.labLengthways1.Text = "编号 ="
        Me.ctlLengthways3.Location = New System.Drawing.Point(364, 8)
        Me.ctlLengthways3.Name = "ctlLengthways3"
        Me.ctlLengthways3.Size = New System.Drawing.Size(176, 72)
        Me.ctlLengthways3.TabIndex = 2
        Me.ctlLengthways3.Tag = "3"
        Me.ctlLengthways2.Location = New System.Drawing.Point(184, 8)
        Me.ctlLengthways2.Name = "ctlLengthways2"
        Me.ctlLengthways2.Size = New System.Drawing.Size(176, 72)
        Me.ctlLengthways2.TabIndex = 1
        Me.ctlLengthways2.Tag = "2"
        Me.ctlLengthways1.Location = New System.Drawing.Point(5, 8)
        Me.ctlLengthways1.Name = "ctlLengthways1"
        Me.ctlLengthways1.Size = New System.Drawing.Size(176, 72)
        Me.ctlLengthways1.TabIndex = 0
        Me.ctlLengthways1.Tag = "1"
        Me.Label92.Location = New System.Drawing.Point(182, 85)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(32, 16)
        Me.Label92.TabIndex = 66
        Me.Label92.Text = "类型"
        Me.Label93.Location = New System.Drawing.Point(364, 85)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(32, 16)
        Me.Label93.TabIndex = 70
        Me.Label93.Text = "类型"
        Me.TabPage5.Controls.Add(Me.GroupBox5)
        Me.TabPage5.Location = New System.Drawing.Point(4, 21)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(534, 295)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "竖直洞口上筋"
        Me.TabPage5.Visible = False
        Me.GroupBox5.Controls.Add(Me.txtLengthwaysBoundT7)
        Me.GroupBox5.Controls.Add(Me.Label94)
        Me.GroupBox5.Controls.Add(Me.txtLengthwaysBoundT8)
        Me.GroupBox5.Controls.Add(Me.Label95)
        Me.GroupBox5.Controls.Add(Me.txtLengthwaysBoundT9)
        Me.GroupBox5.Controls.Add(Me.Label96)
        Me.GroupBox5.Controls.Add(Me.txtLengthwaysSteelT7)
        Me.GroupBox5.Controls.Add(Me.Label97)
        Me.GroupBox5.Controls.Add(Me.txtLengthwaysSteelT9)
        Me.GroupBox5.Controls.Add(Me.txtLengthwaysSteelT8)
        Me.GroupBox5.Controls.Add(Me.txtLengthwaysCodeT9)
        Me.GroupBox5.Controls.Add(Me.labLengthwaysT9)
        Me.GroupBox5.Controls.Add(Me.txtLengthwaysCodeT8)
        Me.GroupBox5.Controls.Add(Me.labLengthwaysT8)
        Me.GroupBox5.Controls.Add(Me.txtLengthwaysCodeT7)
        Me.GroupBox5.Controls.Add(Me.labLengthwaysT7)
        Me.GroupBox5.Controls.Add(Me.ctlLengthwaysT9)
        Me.GroupBox5.Controls.Add(Me.ctlLengthwaysT8)
        Me.GroupBox5.Controls.Add(Me.ctlLengthwaysT7)
        Me.GroupBox5.Controls.Add(Me.Label101)
        Me.GroupBox5.Controls.Add(Me.Label102)
        Me.GroupBox5.Controls.Add(Me.txtLengthwaysBoundT4)
        Me.GroupBox5.Controls.Add(Me.Label103)
        Me.GroupBox5.Controls.Add(Me.txtLengthwaysBoundT5)
        Me.GroupBox5.Controls.Add(Me.Label104)
        Me.GroupBox5.Controls.Add(Me.txtLengthwaysBoundT6)
        Me.GroupBox5.Controls.Add(Me.Label105)
        Me.GroupBox5.Controls.Add(Me.txtLengthwaysSteelT4)
        Me.GroupBox5.Controls.Add(Me.Label106)
        Me.GroupBox5.Controls.Add(Me.txtLengthwaysSteelT6)
        Me.GroupBox5.Controls.Add(Me.txtLengthwaysSteelT5)
        Me.GroupBox5.Controls.Add(Me.txtLengthwaysCodeT6)
        Me.GroupBox5.Controls.Add(Me.labLengthwaysT6)
        Me.GroupBox5.Controls.Add(Me.txtLengthwaysCodeT5)
        Me.GroupBox5.Controls.Add(Me.labLengthwaysT5)
        Me.GroupBox5.Controls.Add(Me.txtLengthwaysCodeT4)
        Me.GroupBox5.Controls.Add(Me.labLengthwaysT4)
        Me.GroupBox5.Controls.Add(Me.ctlLengthwaysT6)
        Me.GroupBox5.Controls.Add(Me.ctlLengthwaysT5)
        Me.GroupBox5.Controls.Add(Me.ctlLengthwaysT4)
        Me.GroupBox5.Controls.Add(Me.Label110)
        Me.GroupBox5.Controls.Add(Me.Label111)
        Me.GroupBox5.Controls.Add(Me.txtLengthwaysBoundT1)
        Me.GroupBox5.Controls.Add(Me.Label112)
        Me.GroupBox5.Controls.Add(Me.txtLengthwaysBoundT2)
        Me.GroupBox5.Controls.Add(Me.Label113)
        Me.GroupBox5.Controls.Add(Me.txtLengthwaysBoundT3)
        Me.GroupBox5.Controls.Add(Me.Label114)
        Me.GroupBox5.Controls.Add(Me.txtLengthwaysSteelT1)
        Me.GroupBox5.Controls.Add(Me.Label115)
        Me.GroupBox5.Controls.Add(Me.txtLengthwaysSteelT3)
        Me.GroupBox5.Controls.Add(Me.txtLengthwaysSteelT2)
        Me.GroupBox5.Controls.Add(Me.txtLengthwaysCodeT3)
        Me.GroupBox5.Controls.Add(Me.labLengthwaysT3)
        Me.GroupBox5.Controls.Add(Me.txtLengthwaysCodeT2)
        Me.GroupBox5.Controls.Add(Me.labLengthwaysT2)
        Me.GroupBox5.Controls.Add(Me.txtLengthwaysCodeT1)
        Me.GroupBox5.Controls.Add(Me.labLengthwaysT1)
        Me.GroupBox5.Controls.Add(Me.ctlLengthwaysT3)
        Me.GroupBox5.Controls.Add(Me.ctlLengthwaysT2)
        Me.GroupBox5.Controls.Add(Me.ctlLengthwaysT1)
        Me.GroupBox5.Controls.Add(Me.Label119)
        Me.GroupBox5.Controls.Add(Me.Label120)
        Me.GroupBox5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox5.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(534, 295)
        Me.GroupBox5.TabIndex = 4
        Me.GroupBox5.TabStop = False
        Me.txtLengthwaysBoundT7.Location = New System.Drawing.Point(120, 272)
        Me.txtLengthwaysBoundT7.Name = "txtLengthwaysBoundT7"
        Me.txtLengthwaysBoundT7.Size = New System.Drawing.Size(62, 21)
        Me.txtLengthwaysBoundT7.TabIndex = 118
        Me.txtLengthwaysBoundT7.Tag = "7"
        Me.txtLengthwaysBoundT7.Text = "TextBox3"
        Me.Label94.Location = New System.Drawing.Point(94, 277)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(29, 16)
        Me.Label94.TabIndex = 119
        Me.Label94.Text = "范围"
        Me.txtLengthwaysBoundT8.Location = New System.Drawing.Point(300, 272)
    End Sub

End Class
