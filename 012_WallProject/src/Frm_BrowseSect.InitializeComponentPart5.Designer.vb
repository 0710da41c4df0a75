Partial Class Frm_BrowseSect
    Inherits System.Windows.Forms.Form

    '    开始初始化组件
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        '
        'txtLengthwaysBoundT8
        '
        Me.txtLengthwaysBoundT8.Name = "txtLengthwaysBoundT8"
        Me.txtLengthwaysBoundT8.Size = New System.Drawing.Size(62, 21)
        Me.txtLengthwaysBoundT8.TabIndex = 116
        Me.txtLengthwaysBoundT8.Tag = "8"
        Me.txtLengthwaysBoundT8.Text = "TextBox3"
        '
        'Label95
        '
        Me.Label95.Location = New System.Drawing.Point(272, 277)
        Me.Label95.Name = "Label95"
        Me.Label95.Size = New System.Drawing.Size(32, 16)
        Me.Label95.TabIndex = 117
        Me.Label95.Text = "范围"
        '
        'txtLengthwaysBoundT9
        '
        Me.txtLengthwaysBoundT9.Location = New System.Drawing.Point(480, 272)
        Me.txtLengthwaysBoundT9.Name = "txtLengthwaysBoundT9"
        Me.txtLengthwaysBoundT9.Size = New System.Drawing.Size(62, 21)
        Me.txtLengthwaysBoundT9.TabIndex = 114
        Me.txtLengthwaysBoundT9.Tag = "9"
        Me.txtLengthwaysBoundT9.Text = "TextBox3"
        '
        'Label96
        '
        Me.Label96.Location = New System.Drawing.Point(454, 277)
        Me.Label96.Name = "Label96"
        Me.Label96.Size = New System.Drawing.Size(32, 16)
        Me.Label96.TabIndex = 115
        Me.Label96.Text = "范围"
        '
        'txtLengthwaysSteelT7
        '
        Me.txtLengthwaysSteelT7.Location = New System.Drawing.Point(32, 272)
        Me.txtLengthwaysSteelT7.Name = "txtLengthwaysSteelT7"
        Me.txtLengthwaysSteelT7.Size = New System.Drawing.Size(62, 21)
        Me.txtLengthwaysSteelT7.TabIndex = 108
        Me.txtLengthwaysSteelT7.Tag = "7"
        Me.txtLengthwaysSteelT7.Text = "TextBox1"
        '
        'Label97
        '
        Me.Label97.Location = New System.Drawing.Point(4, 277)
        Me.Label97.Name = "Label97"
        Me.Label97.Size = New System.Drawing.Size(56, 16)
        Me.Label97.TabIndex = 111
        Me.Label97.Text = "类型"
        '
        'txtLengthwaysSteelT9
        '
        Me.txtLengthwaysSteelT9.Location = New System.Drawing.Point(393, 272)
        Me.txtLengthwaysSteelT9.Name = "txtLengthwaysSteelT9"
        Me.txtLengthwaysSteelT9.Size = New System.Drawing.Size(62, 21)
        Me.txtLengthwaysSteelT9.TabIndex = 110
        Me.txtLengthwaysSteelT9.Tag = "9"
        Me.txtLengthwaysSteelT9.Text = "TextBox3"
        '
        'txtLengthwaysSteelT8
        '
        Me.txtLengthwaysSteelT8.Location = New System.Drawing.Point(209, 272)
        Me.txtLengthwaysSteelT8.Name = "txtLengthwaysSteelT8"
        Me.txtLengthwaysSteelT8.Size = New System.Drawing.Size(62, 21)
        Me.txtLengthwaysSteelT8.TabIndex = 109
        Me.txtLengthwaysSteelT8.Tag = "8"
        Me.txtLengthwaysSteelT8.Text = "TextBox2"
        '
        'txtLengthwaysCodeT9
        '
        Me.txtLengthwaysCodeT9.BackColor = System.Drawing.SystemColors.MenuText
        Me.txtLengthwaysCodeT9.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLengthwaysCodeT9.ForeColor = System.Drawing.Color.Red
        Me.txtLengthwaysCodeT9.Location = New System.Drawing.Point(405, 256)
        Me.txtLengthwaysCodeT9.Name = "txtLengthwaysCodeT9"
        Me.txtLengthwaysCodeT9.Size = New System.Drawing.Size(88, 14)
        Me.txtLengthwaysCodeT9.TabIndex = 107
        Me.txtLengthwaysCodeT9.Tag = "9"
        Me.txtLengthwaysCodeT9.Text = ""
        '
        'labLengthwaysT9
        '
        Me.labLengthwaysT9.BackColor = System.Drawing.Color.Black
        Me.labLengthwaysT9.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labLengthwaysT9.ForeColor = System.Drawing.Color.Aqua
        Me.labLengthwaysT9.Location = New System.Drawing.Point(365, 256)
        Me.labLengthwaysT9.Name = "labLengthwaysT9"
        Me.labLengthwaysT9.Size = New System.Drawing.Size(56, 14)
        Me.labLengthwaysT9.TabIndex = 106
        Me.labLengthwaysT9.Text = "编号 ="
        '
        'txtLengthwaysCodeT8
        '
        Me.txtLengthwaysCodeT8.BackColor = System.Drawing.SystemColors.MenuText
        Me.txtLengthwaysCodeT8.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLengthwaysCodeT8.ForeColor = System.Drawing.Color.Red
        Me.txtLengthwaysCodeT8.Location = New System.Drawing.Point(225, 256)
        Me.txtLengthwaysCodeT8.Name = "txtLengthwaysCodeT8"
        Me.txtLengthwaysCodeT8.Size = New System.Drawing.Size(96, 14)
        Me.txtLengthwaysCodeT8.TabIndex = 105
        Me.txtLengthwaysCodeT8.Tag = "8"
        Me.txtLengthwaysCodeT8.Text = ""
        '
        'labLengthwaysT8
        '
        Me.labLengthwaysT8.BackColor = System.Drawing.Color.Black
        Me.labLengthwaysT8.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labLengthwaysT8.ForeColor = System.Drawing.Color.Aqua
        Me.labLengthwaysT8.Location = New System.Drawing.Point(185, 256)
        Me.labLengthwaysT8.Name = "labLengthwaysT8"
        Me.labLengthwaysT8.Size = New System.Drawing.Size(64, 14)
        Me.labLengthwaysT8.TabIndex = 104
        Me.labLengthwaysT8.Text = "编号 ="
        '
        'txtLengthwaysCodeT7
        '
        Me.txtLengthwaysCodeT7.BackColor = System.Drawing.SystemColors.MenuText
        Me.txtLengthwaysCodeT7.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLengthwaysCodeT7.ForeColor = System.Drawing.Color.Red
        Me.txtLengthwaysCodeT7.Location = New System.Drawing.Point(49, 256)
        Me.txtLengthwaysCodeT7.Name = "txtLengthwaysCodeT7"
        Me.txtLengthwaysCodeT7.Size = New System.Drawing.Size(88, 14)
        Me.txtLengthwaysCodeT7.TabIndex = 103
        Me.txtLengthwaysCodeT7.Tag = "7"
        Me.txtLengthwaysCodeT7.Text = ""
        '
        'labLengthwaysT7
        '
        Me.labLengthwaysT7.BackColor = System.Drawing.Color.Black
        Me.labLengthwaysT7.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labLengthwaysT7.ForeColor = System.Drawing.Color.Aqua
        Me.labLengthwaysT7.Location = New System.Drawing.Point(9, 256)
        Me.labLengthwaysT7.Name = "labLengthwaysT7"
        Me.labLengthwaysT7.Size = New System.Drawing.Size(60, 14)
        Me.labLengthwaysT7.TabIndex = 102
        Me.labLengthwaysT7.Text = "编号 ="
        '
        'ctlLengthwaysT9
        '
        Me.ctlLengthwaysT9.Location = New System.Drawing.Point(365, 200)
        Me.ctlLengthwaysT9.Name = "ctlLengthwaysT9"
        Me.ctlLengthwaysT9.Size = New System.Drawing.Size(176, 72)
        Me.ctlLengthwaysT9.TabIndex = 101
        Me.ctlLengthwaysT9.Tag = "9"
        '
        'ctlLengthwaysT8
        '
        Me.ctlLengthwaysT8.Location = New System.Drawing.Point(185, 200)
        Me.ctlLengthwaysT8.Name = "ctlLengthwaysT8"
        Me.ctlLengthwaysT8.Size = New System.Drawing.Size(176, 72)
        Me.ctlLengthwaysT8.TabIndex = 100
        Me.ctlLengthwaysT8.Tag = "8"
        '
        'ctlLengthwaysT7
        '
        Me.ctlLengthwaysT7.Location = New System.Drawing.Point(6, 200)
        Me.ctlLengthwaysT7.Name = "ctlLengthwaysT7"
        Me.ctlLengthwaysT7.Size = New System.Drawing.Size(176, 72)
        Me.ctlLengthwaysT7.TabIndex = 99
        Me.ctlLengthwaysT7.Tag = "7"
        '
        'Label101
        '
        Me.Label101.Location = New System.Drawing.Point(183, 277)
        Me.Label101.Name = "Label101"
        Me.Label101.Size = New System.Drawing.Size(32, 16)
        Me.Label101.TabIndex = 112
        Me.Label101.Text = "类型"
        '
        'Label102
        '
        Me.Label102.Location = New System.Drawing.Point(365, 277)
        Me.Label102.Name = "Label102"
        Me.Label102.Size = New System.Drawing.Size(32, 16)
        Me.Label102.TabIndex = 113
        Me.Label102.Text = "类型"
        '
        'txtLengthwaysBoundT4
        '
        Me.txtLengthwaysBoundT4.Location = New System.Drawing.Point(120, 176)
        Me.txtLengthwaysBoundT4.Name = "txtLengthwaysBoundT4"
        Me.txtLengthwaysBoundT4.Size = New System.Drawing.Size(62, 21)
        Me.txtLengthwaysBoundT4.TabIndex = 97
        Me.txtLengthwaysBoundT4.Tag = "4"
        Me.txtLengthwaysBoundT4.Text = "TextBox3"
        '
        'Label103
        '
        Me.Label103.Location = New System.Drawing.Point(94, 181)
        Me.Label103.Name = "Label103"
        Me.Label103.Size = New System.Drawing.Size(29, 16)
        Me.Label103.TabIndex = 98
        Me.Label103.Text = "范围"
        '
        'txtLengthwaysBoundT5
        '
        Me.txtLengthwaysBoundT5.Location = New System.Drawing.Point(300, 176)
        Me.txtLengthwaysBoundT5.Name = "txtLengthwaysBoundT5"
        Me.txtLengthwaysBoundT5.Size = New System.Drawing.Size(62, 21)
        Me.txtLengthwaysBoundT5.TabIndex = 95
        Me.txtLengthwaysBoundT5.Tag = "5"
        Me.txtLengthwaysBoundT5.Text = "TextBox3"
        '
        'Label104
        '
        Me.Label104.Location = New System.Drawing.Point(272, 181)
        Me.Label104.Name = "Label104"
        Me.Label104.Size = New System.Drawing.Size(32, 16)
        Me.Label104.TabIndex = 96
        Me.Label104.Text = "范围"
        '
        'txtLengthwaysBoundT6
        '
        Me.txtLengthwaysBoundT6.Location = New System.Drawing.Point(480, 176)
        Me.txtLengthwaysBoundT6.Name = "txtLengthwaysBoundT6"
        Me.txtLengthwaysBoundT6.Size = New System.Drawing.Size(62, 21)
        Me.txtLengthwaysBoundT6.TabIndex = 93
        Me.txtLengthwaysBoundT6.Tag = "6"
        Me.txtLengthwaysBoundT6.Text = "TextBox3"
        '
        'Label105
        '
        Me.Label105.Location = New System.Drawing.Point(454, 181)
        Me.Label105.Name = "Label105"
        Me.Label105.Size = New System.Drawing.Size(32, 16)
        Me.Label105.TabIndex = 94
        Me.Label105.Text = "范围"
        '
        'txtLengthwaysSteelT4
        '
        Me.txtLengthwaysSteelT4.Location = New System.Drawing.Point(32, 176)
        Me.txtLengthwaysSteelT4.Name = "txtLengthwaysSteelT4"
        Me.txtLengthwaysSteelT4.Size = New System.Drawing.Size(62, 21)
        Me.txtLengthwaysSteelT4.TabIndex = 87
        Me.txtLengthwaysSteelT4.Tag = "4"
        Me.txtLengthwaysSteelT4.Text = "TextBox1"
        '
        'Label106
        '
        Me.Label106.Location = New System.Drawing.Point(4, 181)
        Me.Label106.Name = "Label106"
        Me.Label106.Size = New System.Drawing.Size(56, 16)
        Me.Label106.TabIndex = 90
        Me.Label106.Text = "类型"
        '
        'txtLengthwaysSteelT6
        '
        Me.txtLengthwaysSteelT6.Location = New System.Drawing.Point(393, 176)
        Me.txtLengthwaysSteelT6.Name = "txtLengthwaysSteelT6"
        Me.txtLengthwaysSteelT6.Size = New System.Drawing.Size(62, 21)
        Me.txtLengthwaysSteelT6.TabIndex = 89
        Me.txtLengthwaysSteelT6.Tag = "6"
        Me.txtLengthwaysSteelT6.Text = "TextBox3"
        '
        'txtLengthwaysSteelT5
        '
        Me.txtLengthwaysSteelT5.Location = New System.Drawing.Point(209, 176)
        Me.txtLengthwaysSteelT5.Name = "txtLengthwaysSteelT5"
        Me.txtLengthwaysSteelT5.Size = New System.Drawing.Size(62, 21)
        Me.txtLengthwaysSteelT5.TabIndex = 88
        Me.txtLengthwaysSteelT5.Tag = "5"
        Me.txtLengthwaysSteelT5.Text = "TextBox2"
        '
        'txtLengthwaysCodeT6
        '
        Me.txtLengthwaysCodeT6.BackColor = System.Drawing.SystemColors.MenuText
        Me.txtLengthwaysCodeT6.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLengthwaysCodeT6.ForeColor = System.Drawing.Color.Red
        Me.txtLengthwaysCodeT6.Location = New System.Drawing.Point(405, 160)
        Me.txtLengthwaysCodeT6.Name = "txtLengthwaysCodeT6"
        Me.txtLengthwaysCodeT6.Size = New System.Drawing.Size(88, 14)
        Me.txtLengthwaysCodeT6.TabIndex = 86
        Me.txtLengthwaysCodeT6.Tag = "6"
        Me.txtLengthwaysCodeT6.Text = ""
        '
        'labLengthwaysT6
        '
        Me.labLengthwaysT6.BackColor = System.Drawing.Color.Black
        Me.labLengthwaysT6.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labLengthwaysT6.ForeColor = System.Drawing.Color.Aqua
        Me.labLengthwaysT6.Location = New System.Drawing.Point(365, 160)
        Me.labLengthwaysT6.Name = "labLengthwaysT6"
        Me.labLengthwaysT6.Size = New System.Drawing.Size(56, 14)
        Me.labLengthwaysT6.TabIndex = 85
        Me.labLengthwaysT6.Text = "编号 ="
        '
        'txtLengthwaysCodeT5
        '
        Me.txtLengthwaysCodeT5.BackColor = System.Drawing.SystemColors.MenuText
        Me.txtLengthwaysCodeT5.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLengthwaysCodeT5.ForeColor = System.Drawing.Color.Red
        Me.txtLengthwaysCodeT5.Location = New System.Drawing.Point(225, 160)
        Me.txtLengthwaysCodeT5.Name = "txtLengthwaysCodeT5"
        Me.txtLengthwaysCodeT5.Size = New System.Drawing.Size(96, 14)
        Me.txtLengthwaysCodeT5.TabIndex = 84
        Me.txtLengthwaysCodeT5.Tag = "5"
        Me.txtLengthwaysCodeT5.Text = ""
        '
        'labLengthwaysT5
        '
        Me.labLengthwaysT5.BackColor = System.Drawing.Color.Black
        Me.labLengthwaysT5.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labLengthwaysT5.ForeColor = System.Drawing.Color.Aqua
        Me.labLengthwaysT5.Location = New System.Drawing.Point(185, 160)
        Me.labLengthwaysT5.Name = "labLengthwaysT5"
        Me.labLengthwaysT5.Size = New System.Drawing.Size(64, 14)
        Me.labLengthwaysT5.TabIndex = 83
        Me.labLengthwaysT5.Text = "编号 ="
        '
        'txtLengthwaysCodeT4
        '
        Me.txtLengthwaysCodeT4.BackColor = System.Drawing.SystemColors.MenuText
        Me.txtLengthwaysCodeT4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLengthwaysCodeT4.ForeColor = System.Drawing.Color.Red
        Me.txtLengthwaysCodeT4.Location = New System.Drawing.Point(49, 160)
        Me.txtLengthwaysCodeT4.Name = "txtLengthwaysCodeT4"
        Me.txtLengthwaysCodeT4.Size = New System.Drawing.Size(88, 14)
        Me.txtLengthwaysCodeT4.TabIndex = 82
        Me.txtLengthwaysCodeT4.Tag = "4"
        Me.txtLengthwaysCodeT4.Text = ""
        '
        'labLengthwaysT4
        '
        Me.labLengthwaysT4.BackColor = System.Drawing.Color.Black
        Me.labLengthwaysT4.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labLengthwaysT4.ForeColor = System.Drawing.Color.Aqua
        Me.labLengthwaysT4.Location = New System.Drawing.Point(9, 160)
        Me.labLengthwaysT4.Name = "labLengthwaysT4"
        Me.labLengthwaysT4.Size = New System.Drawing.Size(60, 14)
        Me.labLengthwaysT4.TabIndex = 81
        Me.labLengthwaysT4.Text = "编号 ="
        '
        'ctlLengthwaysT6
        '
        Me.ctlLengthwaysT6.Location = New System.Drawing.Point(365, 104)
        Me.ctlLengthwaysT6.Name = "ctlLengthwaysT6"
        Me.ctlLengthwaysT6.Size = New System.Drawing.Size(176, 72)
        Me.ctlLengthwaysT6.TabIndex = 80
        Me.ctlLengthwaysT6.Tag = "6"
        '
        'ctlLengthwaysT5
        '
        Me.ctlLengthwaysT5.Location = New System.Drawing.Point(185, 104)
        Me.ctlLengthwaysT5.Name = "ctlLengthwaysT5"
        Me.ctlLengthwaysT5.Size = New System.Drawing.Size(176, 72)
        Me.ctlLengthwaysT5.TabIndex = 79
        Me.ctlLengthwaysT5.Tag = "5"
        '
        'ctlLengthwaysT4
        '
        Me.ctlLengthwaysT4.Location = New System.Drawing.Point(6, 104)
        Me.ctlLengthwaysT4.Name = "ctlLengthwaysT4"
        Me.ctlLengthwaysT4.Size = New System.Drawing.Size(176, 72)
        Me.ctlLengthwaysT4.TabIndex = 78
        Me.ctlLengthwaysT4.Tag = "4"
        '
        'Label110
        '
        Me.Label110.Location = New System.Drawing.Point(183, 181)
        Me.Label110.Name = "Label110"
        Me.Label110.Size = New System.Drawing.Size(32, 16)
        Me.Label110.TabIndex = 91
        Me.Label110.Text = "类型"
        '
        'Label111
        '
        Me.Label111.Location = New System.Drawing.Point(365, 181)
        Me.Label111.Name = "Label111"
        Me.Label111.Size = New System.Drawing.Size(32, 16)
        Me.Label111.TabIndex = 92
        Me.Label111.Text = "类型"
        '
        'txtLengthwaysBoundT1
        '
        Me.txtLengthwaysBoundT1.Location = New System.Drawing.Point(119, 80)
        Me.txtLengthwaysBoundT1.Name = "txtLengthwaysBoundT1"
        Me.txtLengthwaysBoundT1.Size = New System.Drawing.Size(62, 21)
        Me.txtLengthwaysBoundT1.TabIndex = 76
        Me.txtLengthwaysBoundT1.Tag = "1"
        Me.txtLengthwaysBoundT1.Text = "TextBox3"
        '
        'Label112
        '
        Me.Label112.Location = New System.Drawing.Point(93, 85)
        Me.Label112.Name = "Label112"
        Me.Label112.Size = New System.Drawing.Size(29, 16)
        Me.Label112.TabIndex = 77
        Me.Label112.Text = "范围"
        '
        'txtLengthwaysBoundT2
        '
        Me.txtLengthwaysBoundT2.Location = New System.Drawing.Point(299, 80)
        Me.txtLengthwaysBoundT2.Name = "txtLengthwaysBoundT2"
        Me.txtLengthwaysBoundT2.Size = New System.Drawing.Size(62, 21)
        Me.txtLengthwaysBoundT2.TabIndex = 74
        Me.txtLengthwaysBoundT2.Tag = "2"
        Me.txtLengthwaysBoundT2.Text = "TextBox3"
        '
        'Label113
        '
        Me.Label113.Location = New System.Drawing.Point(271, 85)
        Me.Label113.Name = "Label113"
        Me.Label113.Size = New System.Drawing.Size(32, 16)
        Me.Label113.TabIndex = 75
        Me.Label113.Text = "范围"
        '
        'txtLengthwaysBoundT3
        '
        Me.txtLengthwaysBoundT3.Location = New System.Drawing.Point(479, 80)
        Me.txtLengthwaysBoundT3.Name = "txtLengthwaysBoundT3"
        Me.txtLengthwaysBoundT3.Size = New System.Drawing.Size(62, 21)
        Me.txtLengthwaysBoundT3.TabIndex = 72
        Me.txtLengthwaysBoundT3.Tag = "3"
        Me.txtLengthwaysBoundT3.Text = "TextBox3"
        '
        'Label114
        '
        Me.Label114.Location = New System.Drawing.Point(453, 85)
        Me.Label114.Name = "Label114"
        Me.Label114.Size = New System.Drawing.Size(32, 16)
        Me.Label114.TabIndex = 73
        Me.Label114.Text = "范围"
        '
        'txtLengthwaysSteelT1
        '
        Me.txtLengthwaysSteelT1.Location = New System.Drawing.Point(31, 80)
        Me.txtLengthwaysSteelT1.Name = "txtLengthwaysSteelT1"
        Me.txtLengthwaysSteelT1.Size = New System.Drawing.Size(62, 21)
        Me.txtLengthwaysSteelT1.TabIndex = 46
        Me.txtLengthwaysSteelT1.Tag = "1"
        Me.txtLengthwaysSteelT1.Text = "TextBox1"
        '
        'Label115
        '
        Me.Label115.Location = New System.Drawing.Point(3, 85)
        Me.Label115.Name = "Label115"
        Me.Label115.Size = New System.Drawing.Size(56, 16)
        Me.Label115.TabIndex = 62
        Me.Label115.Text = "类型"
        '
        'txtLengthwaysSteelT3
        '
        Me.txtLengthwaysSteelT3.Location = New System.Drawing.Point(392, 80)
        Me.txtLengthwaysSteelT3.Name = "txtLengthwaysSteelT3"
        Me.txtLengthwaysSteelT3.Size = New System.Drawing.Size(62, 21)
        Me.txtLengthwaysSteelT3.TabIndex = 48
        Me.txtLengthwaysSteelT3.Tag = "3"
        Me.txtLengthwaysSteelT3.Text = "TextBox3"
        '
        'txtLengthwaysSteelT2
        '
        Me.txtLengthwaysSteelT2.Location = New System.Drawing.Point(208, 80)
        Me.txtLengthwaysSteelT2.Name = "txtLengthwaysSteelT2"
        Me.txtLengthwaysSteelT2.Size = New System.Drawing.Size(62, 21)
        Me.txtLengthwaysSteelT2.TabIndex = 47
        Me.txtLengthwaysSteelT2.Tag = "2"
        Me.txtLengthwaysSteelT2.Text = "TextBox2"
        '
        'txtLengthwaysCodeT3
        '
        Me.txtLengthwaysCodeT3.BackColor = System.Drawing.SystemColors.MenuText
        Me.txtLengthwaysCodeT3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLengthwaysCodeT3.ForeColor = System.Drawing.Color.Red
        Me.txtLengthwaysCodeT3.Location = New System.Drawing.Point(404, 64)
        Me.txtLengthwaysCodeT3.Name = "txtLengthwaysCodeT3"
        Me.txtLengthwaysCodeT3.Size = New System.Drawing.Size(88, 14)
        Me.txtLengthwaysCodeT3.TabIndex = 21
        Me.txtLengthwaysCodeT3.Tag = "3"
        Me.txtLengthwaysCodeT3.Text = ""
        '
        'labLengthwaysT3
        '
        Me.labLengthwaysT3.BackColor = System.Drawing.Color.Black
        Me.labLengthwaysT3.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labLengthwaysT3.ForeColor = System.Drawing.Color.Aqua
        Me.labLengthwaysT3.Location = New System.Drawing.Point(364, 64)
        Me.labLengthwaysT3.Name = "labLengthwaysT3"
        Me.labLengthwaysT3.Size = New System.Drawing.Size(56, 14)
        Me.labLengthwaysT3.TabIndex = 20
        Me.labLengthwaysT3.Text = "编号 ="
        '
        'txtLengthwaysCodeT2
        '
        Me.txtLengthwaysCodeT2.BackColor = System.Drawing.SystemColors.MenuText
        Me.txtLengthwaysCodeT2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLengthwaysCodeT2.ForeColor = System.Drawing.Color.Red
        Me.txtLengthwaysCodeT2.Location = New System.Drawing.Point(224, 64)
        Me.txtLengthwaysCodeT2.Name = "txtLengthwaysCodeT2"
        Me.txtLengthwaysCodeT2.Size = New System.Drawing.Size(96, 14)
        Me.txtLengthwaysCodeT2.TabIndex = 19
        Me.txtLengthwaysCodeT2.Tag = "2"
        Me.txtLengthwaysCodeT2.Text = ""
        '
        'labLengthwaysT2
        '
        Me.labLengthwaysT2.BackColor = System.Drawing.Color.Black
        Me.labLengthwaysT2.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labLengthwaysT2.ForeColor = System.Drawing.Color.Aqua
        Me.labLengthwaysT2.Location = New System.Drawing.Point(184, 64)
        Me.labLengthwaysT2.Name = "labLengthwaysT2"
        Me.labLengthwaysT2.Size = New System.Drawing.Size(64, 14)
        Me.labLengthwaysT2.TabIndex = 18
        Me.labLengthwaysT2.Text = "编号 ="
        '
        'txtLengthwaysCodeT1
        '
        Me.txtLengthwaysCodeT1.BackColor = System.Drawing.SystemColors.MenuText
        Me.txtLengthwaysCodeT1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLengthwaysCodeT1.ForeColor = System.Drawing.Color.Red
        Me.txtLengthwaysCodeT1.Location = New System.Drawing.Point(48, 64)
        Me.txtLengthwaysCodeT1.Name = "txtLengthwaysCodeT1"
        Me.txtLengthwaysCodeT1.Size = New System.Drawing.Size(88, 14)
        Me.txtLengthwaysCodeT1.TabIndex = 17
        Me.txtLengthwaysCodeT1.Tag = "1"
        Me.txtLengthwaysCodeT1.Text = ""
        '
        'labLengthwaysT1
        '
        Me.labLengthwaysT1.BackColor = System.Drawing.Color.Black
        Me.labLengthwaysT1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labLengthwaysT1.ForeColor = System.Drawing.Color.Aqua
        Me.labLengthwaysT1.Location = New System.Drawing.Point(8, 64)
        Me.labLengthwaysT1.Name = "labLengthwaysT1"
        Me.labLengthwaysT1.Size = New System.Drawing.Size(60, 14)
        Me.labLengthwaysT1.TabIndex = 16
        Me.labLengthwaysT1.Text = "编号 ="
        '
        'ctlLengthwaysT3
        '
        Me.ctlLengthwaysT3.Location = New System.Drawing.Point(364, 8)
        Me.ctlLengthwaysT3.Name = "ctlLengthwaysT3"
        Me.ctlLengthwaysT3.Size = New System.Drawing.Size(176, 72)
        Me.ctlLengthwaysT3.TabIndex = 2
        Me.ctlLengthwaysT3.Tag = "3"
        '
        'ctlLengthwaysT2
        '
        Me.ctlLengthwaysT2.Location = New System.Drawing.Point(184, 8)
        Me.ctlLengthwaysT2.Name = "ctlLengthwaysT2"
        Me.ctlLengthwaysT2.Size = New System.Drawing.Size(176, 72)
        Me.ctlLengthwaysT2.TabIndex = 1
        Me.ctlLengthwaysT2.Tag = "2"
        '
        'ctlLengthwaysT1
        '
        Me.ctlLengthwaysT1.Location = New System.Drawing.Point(5, 8)
        Me.ctlLengthwaysT1.Name = "ctlLengthwaysT1"
        Me.ctlLengthwaysT1.Size = New System.Drawing.Size(176, 72)
        Me.ctlLengthwaysT1.TabIndex = 0
        Me.ctlLengthwaysT1.Tag = "1"
        '
        'Label119
        '
        Me.Label119.Location = New System.Drawing.Point(182, 85)
        Me.Label119.Name = "Label119"
        Me.Label119.Size = New System.Drawing.Size(32, 16)
        Me.Label119.TabIndex = 66
        Me.Label119.Text = "类型"
        '
        'Label120
        '
        Me.Label120.Location = New System.Drawing.Point(364, 85)
        Me.Label120.Name = "Label120"
        Me.Label120.Size = New System.Drawing.Size(32, 16)
        Me.Label120.TabIndex = 70
        Me.Label120.Text = "类型"
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.GroupBox6)
        Me.TabPage6.Location = New System.Drawing.Point(4, 21)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(534, 295)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "竖直洞口下筋"
        Me.TabPage6.Visible = False
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.txtLengthwaysBoundD7)
        Me.GroupBox6.Controls.Add(Me.Label121)
        Me.GroupBox6.Controls.Add(Me.txtLengthwaysBoundD8)
        Me.GroupBox6.Controls.Add(Me.Label122)
        Me.GroupBox6.Controls.Add(Me.txtLengthwaysBoundD9)
        Me.GroupBox6.Controls.Add(Me.Label123)
        Me.GroupBox6.Controls.Add(Me.txtLengthwaysSteelD7)
        Me.GroupBox6.Controls.Add(Me.Label124)
        Me.GroupBox6.Controls.Add(Me.txtLengthwaysSteelD9)
        Me.GroupBox6.Controls.Add(Me.txtLengthwaysSteelD8)
        Me.GroupBox6.Controls.Add(Me.txtLengthwaysCodeD9)
        Me.GroupBox6.Controls.Add(Me.labLengthwaysD9)
        Me.GroupBox6.Controls.Add(Me.txtLengthwaysCodeD8)
        Me.GroupBox6.Controls.Add(Me.labLengthwaysD8)
        Me.GroupBox6.Controls.Add(Me.txtLengthwaysCodeD7)
        Me.GroupBox6.Controls.Add(Me.labLengthwaysD7)
        Me.GroupBox6.Controls.Add(Me.ctlLengthwaysD9)
        Me.GroupBox6.Controls.Add(Me.ctlLengthwaysD8)
        Me.GroupBox6.Controls.Add(Me.ctlLengthwaysD7)
        Me.GroupBox6.Controls.Add(Me.Label128)
        Me.GroupBox6.Controls.Add(Me.Label129)
        Me.GroupBox6.Controls.Add(Me.txtLengthwaysBoundD4)
        Me.GroupBox6.Controls.Add(Me.Label130)
        Me.GroupBox6.Controls.Add(Me.txtLengthwaysBoundD5)
        Me.GroupBox6.Controls.Add(Me.Label131)
        Me.GroupBox6.Controls.Add(Me.txtLengthwaysBoundD6)
        Me.GroupBox6.Controls.Add(Me.Label132)
        Me.GroupBox6.Controls.Add(Me.txtLengthwaysSteelD4)
        Me.GroupBox6.Controls.Add(Me.Label145)
        Me.GroupBox6.Controls.Add(Me.txtLengthwaysSteelD6)
        Me.GroupBox6.Controls.Add(Me.txtLengthwaysSteelD5)
        Me.GroupBox6.Controls.Add(Me.txtLengthwaysCodeD6)
        Me.GroupBox6.Controls.Add(Me.labLengthwaysD6)
        Me.GroupBox6.Controls.Add(Me.txtLengthwaysCodeD5)
        Me.GroupBox6.Controls.Add(Me.labLengthwaysD5)
        Me.GroupBox6.Controls.Add(Me.txtLengthwaysCodeD4)
        Me.GroupBox6.Controls.Add(Me.labLengthwaysD4)
        Me.GroupBox6.Controls.Add(Me.ctlLengthwaysD6)
        Me.GroupBox6.Controls.Add(Me.ctlLengthwaysD5)
        Me.GroupBox6.Controls.Add(Me.ctlLengthwaysD4)
        Me.GroupBox6.Controls.Add(Me.Label149)
        Me.GroupBox6.Controls.Add(Me.Label150)
        Me.GroupBox6.Controls.Add(Me.txtLengthwaysBoundD1)
        Me.GroupBox6.Controls.Add(Me.Label151)
        Me.GroupBox6.Controls.Add(Me.txtLengthwaysBoundD2)
        Me.GroupBox6.Controls.Add(Me.Label152)
        Me.GroupBox6.Controls.Add(Me.txtLengthwaysBoundD3)
        Me.GroupBox6.Controls.Add(Me.Label153)
        Me.GroupBox6.Controls.Add(Me.txtLengthwaysSteelD1)
        Me.GroupBox6.Controls.Add(Me.Label154)
        Me.GroupBox6.Controls.Add(Me.txtLengthwaysSteelD3)
        Me.GroupBox6.Controls.Add(Me.txtLengthwaysSteelD2)
        Me.GroupBox6.Controls.Add(Me.txtLengthwaysCodeD3)
        Me.GroupBox6.Controls.Add(Me.labLengthwaysD3)
        Me.GroupBox6.Controls.Add(Me.txtLengthwaysCodeD2)
        Me.GroupBox6.Controls.Add(Me.labLengthwaysD2)
        Me.GroupBox6.Controls.Add(Me.txtLengthwaysCodeD1)
        Me.GroupBox6.Controls.Add(Me.labLengthwaysD1)
        Me.GroupBox6.Controls.Add(Me.ctlLengthwaysD3)
        Me.GroupBox6.Controls.Add(Me.ctlLengthwaysD2)
        Me.GroupBox6.Controls.Add(Me.ctlLengthwaysD1)
        Me.GroupBox6.Controls.Add(Me.Label158)
        Me.GroupBox6.Controls.Add(Me.Label159)
        Me.GroupBox6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox6.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(534, 295)
        Me.GroupBox6.TabIndex = 4
        Me.GroupBox6.TabStop = False
        '
        'txtLengthwaysBoundD7
        '
        Me.txtLengthwaysBoundD7.Location = New System.Drawing.Point(120, 272)
        Me.txtLengthwaysBoundD7.Name = "txtLengthwaysBoundD7"
        Me.txtLengthwaysBoundD7.Size = New System.Drawing.Size(62, 21)
        Me.txtLengthwaysBoundD7.TabIndex = 118
        Me.txtLengthwaysBoundD7.Tag = "7"
        Me.txtLengthwaysBoundD7.Text = "TextBox3"
        '
        'Label121
        '
        Me.Label121.Location = New System.Drawing.Point(94, 277)
        Me.Label121.Name = "Label121"
        Me.Label121.Size = New System.Drawing.Size(29, 16)
        Me.Label121.TabIndex = 119
        Me.Label121.Text = "范围"
        '
        'txtLengthwaysBoundD8
        '
        Me.txtLengthwaysBoundD8.Location = New System.Drawing.Point(300, 272)
        Me.txtLengthwaysBoundD8.Name = "txtLengthwaysBoundD8"
        Me.txtLengthwaysBoundD8.Size = New System.Drawing.Size(62, 21)
        Me.txtLengthwaysBoundD8.TabIndex = 116
        Me.txtLengthwaysBoundD8.Tag = "8"
        Me.txtLengthwaysBoundD8.Text = "TextBox3"
        '
        'Label122
        '
        Me.Label122.Location = New System.Drawing.Point(272, 277)
        Me.Label122.Name = "Label122"
        Me.Label122.Size = New System.Drawing.Size(32, 16)
        Me.Label122.TabIndex = 117
        Me.Label122.Text = "范围"
        '
        'txtLengthwaysBoundD9
        '
        Me.txtLengthwaysBoundD9.Location = New System.Drawing.Point(480, 272)
        Me.txtLengthwaysBoundD9.Name = "txtLengthwaysBoundD9"
        Me.txtLengthwaysBoundD9.Size = New System.Drawing.Size(62, 21)
        Me.txtLengthwaysBoundD9.TabIndex = 114
        Me.txtLengthwaysBoundD9.Tag = "9"
        Me.txtLengthwaysBoundD9.Text = "TextBox3"
        '
        'Label123
        '
        Me.Label123.Location = New System.Drawing.Point(454, 277)
        Me.Label123.Name = "Label123"
        Me.Label123.Size = New System.Drawing.Size(32, 16)
        Me.Label123.TabIndex = 115
        Me.Label123.Text = "范围"
        '
        'txtLengthwaysSteelD7
        '
        Me.txtLengthwaysSteelD7.Location = New System.Drawing.Point(32, 272)
        Me.txtLengthwaysSteelD7.Name = "txtLengthwaysSteelD7"
        Me.txtLengthwaysSteelD7.Size = New System.Drawing.Size(62, 21)
        Me.txtLengthwaysSteelD7.TabIndex = 108
        Me.txtLengthwaysSteelD7.Tag = "7"
        Me.txtLengthwaysSteelD7.Text = "TextBox1"
        '
        'Label124
        '
        Me.Label124.Location = New System.Drawing.Point(4, 277)
        Me.Label124.Name = "Label124"
        Me.Label124.Size = New System.Drawing.Size(56, 16)
        Me.Label124.TabIndex = 111
        Me.Label124.Text = "类型"
        '
        'txtLengthwaysSteelD9
        '
        Me.txtLengthwaysSteelD9.Location = New System.Drawing.Point(393, 272)
        Me.txtLengthwaysSteelD9.Name = "txtLengthwaysSteelD9"
        Me.txtLengthwaysSteelD9.Size = New System.Drawing.Size(62, 21)
        Me.txtLengthwaysSteelD9.TabIndex = 110
        Me.txtLengthwaysSteelD9.Tag = "9"
        Me.txtLengthwaysSteelD9.Text = "TextBox3"
        '
        'txtLengthwaysSteelD8
        '
        Me.txtLengthwaysSteelD8.Location = New System.Drawing.Point(209, 272)
        Me.txtLengthwaysSteelD8.Name = "txtLengthwaysSteelD8"
        Me.txtLengthwaysSteelD8.Size = New System.Drawing.Size(62, 21)
        Me.txtLengthwaysSteelD8.TabIndex = 109
        Me.txtLengthwaysSteelD8.Tag = "8"
        Me.txtLengthwaysSteelD8.Text = "TextBox2"
        '
        'txtLengthwaysCodeD9
        '
        Me.txtLengthwaysCodeD9.BackColor = System.Drawing.SystemColors.MenuText
        Me.txtLengthwaysCodeD9.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLengthwaysCodeD9.ForeColor = System.Drawing.Color.Red
        Me.txtLengthwaysCodeD9.Location = New System.Drawing.Point(405, 256)
        Me.txtLengthwaysCodeD9.Name = "txtLengthwaysCodeD9"
        Me.txtLengthwaysCodeD9.Size = New System.Drawing.Size(88, 14)
        Me.txtLengthwaysCodeD9.TabIndex = 107
        Me.txtLengthwaysCodeD9.Tag = "9"
        Me.txtLengthwaysCodeD9.Text = ""
        '
        'labLengthwaysD9
        '
        Me.labLengthwaysD9.BackColor = System.Drawing.Color.Black
        Me.labLengthwaysD9.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labLengthwaysD9.ForeColor = System.Drawing.Color.Aqua
        Me.labLengthwaysD9.Location = New System.Drawing.Point(365, 256)
        Me.labLengthwaysD9.Name = "labLengthwaysD9"
        Me.labLengthwaysD9.Size = New System.Drawing.Size(56, 14)
        Me.labLengthwaysD9.TabIndex = 106
        Me.labLengthwaysD9.Tag = "9"
        Me.labLengthwaysD9.Text = "编号 ="
        '
        'txtLengthwaysCodeD8
        '
        Me.txtLengthwaysCodeD8.BackColor = System.Drawing.SystemColors.MenuText
        Me.txtLengthwaysCodeD8.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLengthwaysCodeD8.ForeColor = System.Drawing.Color.Red
        Me.txtLengthwaysCodeD8.Location = New System.Drawing.Point(225, 256)
        Me.txtLengthwaysCodeD8.Name = "txtLengthwaysCodeD8"
        Me.txtLengthwaysCodeD8.Size = New System.Drawing.Size(96, 14)
        Me.txtLengthwaysCodeD8.TabIndex = 105
        Me.txtLengthwaysCodeD8.Tag = "8"
        Me.txtLengthwaysCodeD8.Text = ""
        '
        'labLengthwaysD8
        '
        Me.labLengthwaysD8.BackColor = System.Drawing.Color.Black
        Me.labLengthwaysD8.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labLengthwaysD8.ForeColor = System.Drawing.Color.Aqua
        Me.labLengthwaysD8.Location = New System.Drawing.Point(185, 256)
        Me.labLengthwaysD8.Name = "labLengthwaysD8"
        Me.labLengthwaysD8.Size = New System.Drawing.Size(64, 14)
        Me.labLengthwaysD8.TabIndex = 104
        Me.labLengthwaysD8.Tag = "8"
        Me.labLengthwaysD8.Text = "编号 ="
        '
        'txtLengthwaysCodeD7
        '
        Me.txtLengthwaysCodeD7.BackColor = System.Drawing.SystemColors.MenuText
        Me.txtLengthwaysCodeD7.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLengthwaysCodeD7.ForeColor = System.Drawing.Color.Red
        Me.txtLengthwaysCodeD7.Location = New System.Drawing.Point(49, 256)

    End Sub

End Class
