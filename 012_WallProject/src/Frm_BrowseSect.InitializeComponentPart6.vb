Imports SteelProject.frmFindFormule
Imports SteelProject.ModFormule
Partial Public Class Frm_BrowseSect
    Inherits System.Windows.Forms.Form


    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart6()
        '
        'txtLengthwaysCodeD7
        '
        Me.txtLengthwaysCodeD7.Name = "txtLengthwaysCodeD7"
        Me.txtLengthwaysCodeD7.Size = New System.Drawing.Size(88, 14)
        Me.txtLengthwaysCodeD7.TabIndex = 103
        Me.txtLengthwaysCodeD7.Tag = "7"
        Me.txtLengthwaysCodeD7.Text = ""
        '
        'labLengthwaysD7
        '
        Me.labLengthwaysD7.BackColor = System.Drawing.Color.Black
        Me.labLengthwaysD7.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labLengthwaysD7.ForeColor = System.Drawing.Color.Aqua
        Me.labLengthwaysD7.Location = New System.Drawing.Point(9, 256)
        Me.labLengthwaysD7.Name = "labLengthwaysD7"
        Me.labLengthwaysD7.Size = New System.Drawing.Size(60, 14)
        Me.labLengthwaysD7.TabIndex = 102
        Me.labLengthwaysD7.Tag = "7"
        Me.labLengthwaysD7.Text = "编号 ="
        '
        'ctlLengthwaysD9
        '
        Me.ctlLengthwaysD9.Location = New System.Drawing.Point(365, 200)
        Me.ctlLengthwaysD9.Name = "ctlLengthwaysD9"
        Me.ctlLengthwaysD9.Size = New System.Drawing.Size(176, 72)
        Me.ctlLengthwaysD9.TabIndex = 101
        Me.ctlLengthwaysD9.Tag = "9"
        '
        'ctlLengthwaysD8
        '
        Me.ctlLengthwaysD8.Location = New System.Drawing.Point(185, 200)
        Me.ctlLengthwaysD8.Name = "ctlLengthwaysD8"
        Me.ctlLengthwaysD8.Size = New System.Drawing.Size(176, 72)
        Me.ctlLengthwaysD8.TabIndex = 100
        Me.ctlLengthwaysD8.Tag = "8"
        '
        'ctlLengthwaysD7
        '
        Me.ctlLengthwaysD7.Location = New System.Drawing.Point(6, 200)
        Me.ctlLengthwaysD7.Name = "ctlLengthwaysD7"
        Me.ctlLengthwaysD7.Size = New System.Drawing.Size(176, 72)
        Me.ctlLengthwaysD7.TabIndex = 99
        Me.ctlLengthwaysD7.Tag = "7"
        '
        'Label128
        '
        Me.Label128.Location = New System.Drawing.Point(183, 277)
        Me.Label128.Name = "Label128"
        Me.Label128.Size = New System.Drawing.Size(32, 16)
        Me.Label128.TabIndex = 112
        Me.Label128.Text = "类型"
        '
        'Label129
        '
        Me.Label129.Location = New System.Drawing.Point(365, 277)
        Me.Label129.Name = "Label129"
        Me.Label129.Size = New System.Drawing.Size(32, 16)
        Me.Label129.TabIndex = 113
        Me.Label129.Text = "类型"
        '
        'txtLengthwaysBoundD4
        '
        Me.txtLengthwaysBoundD4.Location = New System.Drawing.Point(120, 176)
        Me.txtLengthwaysBoundD4.Name = "txtLengthwaysBoundD4"
        Me.txtLengthwaysBoundD4.Size = New System.Drawing.Size(62, 21)
        Me.txtLengthwaysBoundD4.TabIndex = 97
        Me.txtLengthwaysBoundD4.Tag = "4"
        Me.txtLengthwaysBoundD4.Text = "TextBox3"
        '
        'Label130
        '
        Me.Label130.Location = New System.Drawing.Point(94, 181)
        Me.Label130.Name = "Label130"
        Me.Label130.Size = New System.Drawing.Size(29, 16)
        Me.Label130.TabIndex = 98
        Me.Label130.Text = "范围"
        '
        'txtLengthwaysBoundD5
        '
        Me.txtLengthwaysBoundD5.Location = New System.Drawing.Point(300, 176)
        Me.txtLengthwaysBoundD5.Name = "txtLengthwaysBoundD5"
        Me.txtLengthwaysBoundD5.Size = New System.Drawing.Size(62, 21)
        Me.txtLengthwaysBoundD5.TabIndex = 95
        Me.txtLengthwaysBoundD5.Tag = "5"
        Me.txtLengthwaysBoundD5.Text = "TextBox3"
        '
        'Label131
        '
        Me.Label131.Location = New System.Drawing.Point(272, 181)
        Me.Label131.Name = "Label131"
        Me.Label131.Size = New System.Drawing.Size(32, 16)
        Me.Label131.TabIndex = 96
        Me.Label131.Text = "范围"
        '
        'txtLengthwaysBoundD6
        '
        Me.txtLengthwaysBoundD6.Location = New System.Drawing.Point(480, 176)
        Me.txtLengthwaysBoundD6.Name = "txtLengthwaysBoundD6"
        Me.txtLengthwaysBoundD6.Size = New System.Drawing.Size(62, 21)
        Me.txtLengthwaysBoundD6.TabIndex = 93
        Me.txtLengthwaysBoundD6.Tag = "6"
        Me.txtLengthwaysBoundD6.Text = "TextBox3"
        '
        'Label132
        '
        Me.Label132.Location = New System.Drawing.Point(454, 181)
        Me.Label132.Name = "Label132"
        Me.Label132.Size = New System.Drawing.Size(32, 16)
        Me.Label132.TabIndex = 94
        Me.Label132.Text = "范围"
        '
        'txtLengthwaysSteelD4
        '
        Me.txtLengthwaysSteelD4.Location = New System.Drawing.Point(32, 176)
        Me.txtLengthwaysSteelD4.Name = "txtLengthwaysSteelD4"
        Me.txtLengthwaysSteelD4.Size = New System.Drawing.Size(62, 21)
        Me.txtLengthwaysSteelD4.TabIndex = 87
        Me.txtLengthwaysSteelD4.Tag = "4"
        Me.txtLengthwaysSteelD4.Text = "TextBox1"
        '
        'Label145
        '
        Me.Label145.Location = New System.Drawing.Point(4, 181)
        Me.Label145.Name = "Label145"
        Me.Label145.Size = New System.Drawing.Size(56, 16)
        Me.Label145.TabIndex = 90
        Me.Label145.Text = "类型"
        '
        'txtLengthwaysSteelD6
        '
        Me.txtLengthwaysSteelD6.Location = New System.Drawing.Point(393, 176)
        Me.txtLengthwaysSteelD6.Name = "txtLengthwaysSteelD6"
        Me.txtLengthwaysSteelD6.Size = New System.Drawing.Size(62, 21)
        Me.txtLengthwaysSteelD6.TabIndex = 89
        Me.txtLengthwaysSteelD6.Tag = "6"
        Me.txtLengthwaysSteelD6.Text = "TextBox3"
        '
        'txtLengthwaysSteelD5
        '
        Me.txtLengthwaysSteelD5.Location = New System.Drawing.Point(209, 176)
        Me.txtLengthwaysSteelD5.Name = "txtLengthwaysSteelD5"
        Me.txtLengthwaysSteelD5.Size = New System.Drawing.Size(62, 21)
        Me.txtLengthwaysSteelD5.TabIndex = 88
        Me.txtLengthwaysSteelD5.Tag = "5"
        Me.txtLengthwaysSteelD5.Text = "TextBox2"
        '
        'txtLengthwaysCodeD6
        '
        Me.txtLengthwaysCodeD6.BackColor = System.Drawing.SystemColors.MenuText
        Me.txtLengthwaysCodeD6.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLengthwaysCodeD6.ForeColor = System.Drawing.Color.Red
        Me.txtLengthwaysCodeD6.Location = New System.Drawing.Point(405, 160)
        Me.txtLengthwaysCodeD6.Name = "txtLengthwaysCodeD6"
        Me.txtLengthwaysCodeD6.Size = New System.Drawing.Size(88, 14)
        Me.txtLengthwaysCodeD6.TabIndex = 86
        Me.txtLengthwaysCodeD6.Tag = "6"
        Me.txtLengthwaysCodeD6.Text = ""
        '
        'labLengthwaysD6
        '
        Me.labLengthwaysD6.BackColor = System.Drawing.Color.Black
        Me.labLengthwaysD6.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labLengthwaysD6.ForeColor = System.Drawing.Color.Aqua
        Me.labLengthwaysD6.Location = New System.Drawing.Point(365, 160)
        Me.labLengthwaysD6.Name = "labLengthwaysD6"
        Me.labLengthwaysD6.Size = New System.Drawing.Size(56, 14)
        Me.labLengthwaysD6.TabIndex = 85
        Me.labLengthwaysD6.Tag = "6"
        Me.labLengthwaysD6.Text = "编号 ="
        '
        'txtLengthwaysCodeD5
        '
        Me.txtLengthwaysCodeD5.BackColor = System.Drawing.SystemColors.MenuText
        Me.txtLengthwaysCodeD5.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLengthwaysCodeD5.ForeColor = System.Drawing.Color.Red
        Me.txtLengthwaysCodeD5.Location = New System.Drawing.Point(225, 160)
        Me.txtLengthwaysCodeD5.Name = "txtLengthwaysCodeD5"
        Me.txtLengthwaysCodeD5.Size = New System.Drawing.Size(96, 14)
        Me.txtLengthwaysCodeD5.TabIndex = 84
        Me.txtLengthwaysCodeD5.Tag = "5"
        Me.txtLengthwaysCodeD5.Text = ""
        '
        'labLengthwaysD5
        '
        Me.labLengthwaysD5.BackColor = System.Drawing.Color.Black
        Me.labLengthwaysD5.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labLengthwaysD5.ForeColor = System.Drawing.Color.Aqua
        Me.labLengthwaysD5.Location = New System.Drawing.Point(185, 160)
        Me.labLengthwaysD5.Name = "labLengthwaysD5"
        Me.labLengthwaysD5.Size = New System.Drawing.Size(64, 14)
        Me.labLengthwaysD5.TabIndex = 83
        Me.labLengthwaysD5.Tag = "5"
        Me.labLengthwaysD5.Text = "编号 ="
        '
        'txtLengthwaysCodeD4
        '
        Me.txtLengthwaysCodeD4.BackColor = System.Drawing.SystemColors.MenuText
        Me.txtLengthwaysCodeD4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLengthwaysCodeD4.ForeColor = System.Drawing.Color.Red
        Me.txtLengthwaysCodeD4.Location = New System.Drawing.Point(49, 160)
        Me.txtLengthwaysCodeD4.Name = "txtLengthwaysCodeD4"
        Me.txtLengthwaysCodeD4.Size = New System.Drawing.Size(88, 14)
        Me.txtLengthwaysCodeD4.TabIndex = 82
        Me.txtLengthwaysCodeD4.Tag = "4"
        Me.txtLengthwaysCodeD4.Text = ""
        '
        'labLengthwaysD4
        '
        Me.labLengthwaysD4.BackColor = System.Drawing.Color.Black
        Me.labLengthwaysD4.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labLengthwaysD4.ForeColor = System.Drawing.Color.Aqua
        Me.labLengthwaysD4.Location = New System.Drawing.Point(9, 160)
        Me.labLengthwaysD4.Name = "labLengthwaysD4"
        Me.labLengthwaysD4.Size = New System.Drawing.Size(60, 14)
        Me.labLengthwaysD4.TabIndex = 81
        Me.labLengthwaysD4.Tag = "4"
        Me.labLengthwaysD4.Text = "编号 ="
        '
        'ctlLengthwaysD6
        '
        Me.ctlLengthwaysD6.Location = New System.Drawing.Point(365, 104)
        Me.ctlLengthwaysD6.Name = "ctlLengthwaysD6"
        Me.ctlLengthwaysD6.Size = New System.Drawing.Size(176, 72)
        Me.ctlLengthwaysD6.TabIndex = 80
        Me.ctlLengthwaysD6.Tag = "6"
        '
        'ctlLengthwaysD5
        '
        Me.ctlLengthwaysD5.Location = New System.Drawing.Point(185, 104)
        Me.ctlLengthwaysD5.Name = "ctlLengthwaysD5"
        Me.ctlLengthwaysD5.Size = New System.Drawing.Size(176, 72)
        Me.ctlLengthwaysD5.TabIndex = 79
        Me.ctlLengthwaysD5.Tag = "5"
        '
        'ctlLengthwaysD4
        '
        Me.ctlLengthwaysD4.Location = New System.Drawing.Point(6, 104)
        Me.ctlLengthwaysD4.Name = "ctlLengthwaysD4"
        Me.ctlLengthwaysD4.Size = New System.Drawing.Size(176, 72)
        Me.ctlLengthwaysD4.TabIndex = 78
        Me.ctlLengthwaysD4.Tag = "4"
        '
        'Label149
        '
        Me.Label149.Location = New System.Drawing.Point(183, 181)
        Me.Label149.Name = "Label149"
        Me.Label149.Size = New System.Drawing.Size(32, 16)
        Me.Label149.TabIndex = 91
        Me.Label149.Text = "类型"
        '
        'Label150
        '
        Me.Label150.Location = New System.Drawing.Point(365, 181)
        Me.Label150.Name = "Label150"
        Me.Label150.Size = New System.Drawing.Size(32, 16)
        Me.Label150.TabIndex = 92
        Me.Label150.Text = "类型"
        '
        'txtLengthwaysBoundD1
        '
        Me.txtLengthwaysBoundD1.Location = New System.Drawing.Point(119, 80)
        Me.txtLengthwaysBoundD1.Name = "txtLengthwaysBoundD1"
        Me.txtLengthwaysBoundD1.Size = New System.Drawing.Size(62, 21)
        Me.txtLengthwaysBoundD1.TabIndex = 76
        Me.txtLengthwaysBoundD1.Tag = "1"
        Me.txtLengthwaysBoundD1.Text = "TextBox3"
        '
        'Label151
        '
        Me.Label151.Location = New System.Drawing.Point(93, 85)
        Me.Label151.Name = "Label151"
        Me.Label151.Size = New System.Drawing.Size(29, 16)
        Me.Label151.TabIndex = 77
        Me.Label151.Text = "范围"
        '
        'txtLengthwaysBoundD2
        '
        Me.txtLengthwaysBoundD2.Location = New System.Drawing.Point(299, 80)
        Me.txtLengthwaysBoundD2.Name = "txtLengthwaysBoundD2"
        Me.txtLengthwaysBoundD2.Size = New System.Drawing.Size(62, 21)
        Me.txtLengthwaysBoundD2.TabIndex = 74
        Me.txtLengthwaysBoundD2.Tag = "2"
        Me.txtLengthwaysBoundD2.Text = "TextBox3"
        '
        'Label152
        '
        Me.Label152.Location = New System.Drawing.Point(271, 85)
        Me.Label152.Name = "Label152"
        Me.Label152.Size = New System.Drawing.Size(32, 16)
        Me.Label152.TabIndex = 75
        Me.Label152.Text = "范围"
        '
        'txtLengthwaysBoundD3
        '
        Me.txtLengthwaysBoundD3.Location = New System.Drawing.Point(479, 80)
        Me.txtLengthwaysBoundD3.Name = "txtLengthwaysBoundD3"
        Me.txtLengthwaysBoundD3.Size = New System.Drawing.Size(62, 21)
        Me.txtLengthwaysBoundD3.TabIndex = 72
        Me.txtLengthwaysBoundD3.Tag = "3"
        Me.txtLengthwaysBoundD3.Text = "TextBox3"
        '
        'Label153
        '
        Me.Label153.Location = New System.Drawing.Point(453, 85)
        Me.Label153.Name = "Label153"
        Me.Label153.Size = New System.Drawing.Size(32, 16)
        Me.Label153.TabIndex = 73
        Me.Label153.Text = "范围"
        '
        'txtLengthwaysSteelD1
        '
        Me.txtLengthwaysSteelD1.Location = New System.Drawing.Point(31, 80)
        Me.txtLengthwaysSteelD1.Name = "txtLengthwaysSteelD1"
        Me.txtLengthwaysSteelD1.Size = New System.Drawing.Size(62, 21)
        Me.txtLengthwaysSteelD1.TabIndex = 46
        Me.txtLengthwaysSteelD1.Tag = "1"
        Me.txtLengthwaysSteelD1.Text = "TextBox1"
        '
        'Label154
        '
        Me.Label154.Location = New System.Drawing.Point(3, 85)
        Me.Label154.Name = "Label154"
        Me.Label154.Size = New System.Drawing.Size(56, 16)
        Me.Label154.TabIndex = 62
        Me.Label154.Text = "类型"
        '
        'txtLengthwaysSteelD3
        '
        Me.txtLengthwaysSteelD3.Location = New System.Drawing.Point(392, 80)
        Me.txtLengthwaysSteelD3.Name = "txtLengthwaysSteelD3"
        Me.txtLengthwaysSteelD3.Size = New System.Drawing.Size(62, 21)
        Me.txtLengthwaysSteelD3.TabIndex = 48
        Me.txtLengthwaysSteelD3.Tag = "3"
        Me.txtLengthwaysSteelD3.Text = "TextBox3"
        '
        'txtLengthwaysSteelD2
        '
        Me.txtLengthwaysSteelD2.Location = New System.Drawing.Point(208, 80)
        Me.txtLengthwaysSteelD2.Name = "txtLengthwaysSteelD2"
        Me.txtLengthwaysSteelD2.Size = New System.Drawing.Size(62, 21)
        Me.txtLengthwaysSteelD2.TabIndex = 47
        Me.txtLengthwaysSteelD2.Tag = "2"
        Me.txtLengthwaysSteelD2.Text = "TextBox2"
        '
        'txtLengthwaysCodeD3
        '
        Me.txtLengthwaysCodeD3.BackColor = System.Drawing.SystemColors.MenuText
        Me.txtLengthwaysCodeD3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLengthwaysCodeD3.ForeColor = System.Drawing.Color.Red
        Me.txtLengthwaysCodeD3.Location = New System.Drawing.Point(404, 64)
        Me.txtLengthwaysCodeD3.Name = "txtLengthwaysCodeD3"
        Me.txtLengthwaysCodeD3.Size = New System.Drawing.Size(88, 14)
        Me.txtLengthwaysCodeD3.TabIndex = 21
        Me.txtLengthwaysCodeD3.Tag = "3"
        Me.txtLengthwaysCodeD3.Text = ""
        '
        'labLengthwaysD3
        '
        Me.labLengthwaysD3.BackColor = System.Drawing.Color.Black
        Me.labLengthwaysD3.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labLengthwaysD3.ForeColor = System.Drawing.Color.Aqua
        Me.labLengthwaysD3.Location = New System.Drawing.Point(364, 64)
        Me.labLengthwaysD3.Name = "labLengthwaysD3"
        Me.labLengthwaysD3.Size = New System.Drawing.Size(56, 14)
        Me.labLengthwaysD3.TabIndex = 20
        Me.labLengthwaysD3.Tag = "3"
        Me.labLengthwaysD3.Text = "编号 ="
        '
        'txtLengthwaysCodeD2
        '
        Me.txtLengthwaysCodeD2.BackColor = System.Drawing.SystemColors.MenuText
        Me.txtLengthwaysCodeD2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLengthwaysCodeD2.ForeColor = System.Drawing.Color.Red
        Me.txtLengthwaysCodeD2.Location = New System.Drawing.Point(224, 64)
        Me.txtLengthwaysCodeD2.Name = "txtLengthwaysCodeD2"
        Me.txtLengthwaysCodeD2.Size = New System.Drawing.Size(96, 14)
        Me.txtLengthwaysCodeD2.TabIndex = 19
        Me.txtLengthwaysCodeD2.Tag = "2"
        Me.txtLengthwaysCodeD2.Text = ""
        '
        'labLengthwaysD2
        '
        Me.labLengthwaysD2.BackColor = System.Drawing.Color.Black
        Me.labLengthwaysD2.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labLengthwaysD2.ForeColor = System.Drawing.Color.Aqua
        Me.labLengthwaysD2.Location = New System.Drawing.Point(184, 64)
        Me.labLengthwaysD2.Name = "labLengthwaysD2"
        Me.labLengthwaysD2.Size = New System.Drawing.Size(64, 14)
        Me.labLengthwaysD2.TabIndex = 18
        Me.labLengthwaysD2.Tag = "2"
        Me.labLengthwaysD2.Text = "编号 ="
        '
        'txtLengthwaysCodeD1
        '
        Me.txtLengthwaysCodeD1.BackColor = System.Drawing.SystemColors.MenuText
        Me.txtLengthwaysCodeD1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLengthwaysCodeD1.ForeColor = System.Drawing.Color.Red
        Me.txtLengthwaysCodeD1.Location = New System.Drawing.Point(48, 64)
        Me.txtLengthwaysCodeD1.Name = "txtLengthwaysCodeD1"
        Me.txtLengthwaysCodeD1.Size = New System.Drawing.Size(88, 14)
        Me.txtLengthwaysCodeD1.TabIndex = 17
        Me.txtLengthwaysCodeD1.Tag = "1"
        Me.txtLengthwaysCodeD1.Text = ""
        '
        'labLengthwaysD1
        '
        Me.labLengthwaysD1.BackColor = System.Drawing.Color.Black
        Me.labLengthwaysD1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labLengthwaysD1.ForeColor = System.Drawing.Color.Aqua
        Me.labLengthwaysD1.Location = New System.Drawing.Point(8, 64)
        Me.labLengthwaysD1.Name = "labLengthwaysD1"
        Me.labLengthwaysD1.Size = New System.Drawing.Size(48, 14)
        Me.labLengthwaysD1.TabIndex = 16
        Me.labLengthwaysD1.Tag = "1"
        Me.labLengthwaysD1.Text = "编号 ="
        '
        'ctlLengthwaysD3
        '
        Me.ctlLengthwaysD3.Location = New System.Drawing.Point(364, 8)
        Me.ctlLengthwaysD3.Name = "ctlLengthwaysD3"
        Me.ctlLengthwaysD3.Size = New System.Drawing.Size(176, 72)
        Me.ctlLengthwaysD3.TabIndex = 2
        Me.ctlLengthwaysD3.Tag = "3"
        '
        'ctlLengthwaysD2
        '
        Me.ctlLengthwaysD2.Location = New System.Drawing.Point(184, 8)
        Me.ctlLengthwaysD2.Name = "ctlLengthwaysD2"
        Me.ctlLengthwaysD2.Size = New System.Drawing.Size(176, 72)
        Me.ctlLengthwaysD2.TabIndex = 1
        Me.ctlLengthwaysD2.Tag = "2"
        '
        'ctlLengthwaysD1
        '
        Me.ctlLengthwaysD1.Location = New System.Drawing.Point(5, 8)
        Me.ctlLengthwaysD1.Name = "ctlLengthwaysD1"
        Me.ctlLengthwaysD1.Size = New System.Drawing.Size(176, 72)
        Me.ctlLengthwaysD1.TabIndex = 0
        Me.ctlLengthwaysD1.Tag = "1"
        '
        'Label158
        '
        Me.Label158.Location = New System.Drawing.Point(182, 85)
        Me.Label158.Name = "Label158"
        Me.Label158.Size = New System.Drawing.Size(32, 16)
        Me.Label158.TabIndex = 66
        Me.Label158.Text = "类型"
        '
        'Label159
        '
        Me.Label159.Location = New System.Drawing.Point(364, 85)
        Me.Label159.Name = "Label159"
        Me.Label159.Size = New System.Drawing.Size(32, 16)
        Me.Label159.TabIndex = 70
        Me.Label159.Text = "类型"
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(200, 0)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(4, 632)
        Me.Splitter1.TabIndex = 11
        Me.Splitter1.TabStop = False
        '
        'Splitter2
        '
        Me.Splitter2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Splitter2.Location = New System.Drawing.Point(204, 276)
        Me.Splitter2.Name = "Splitter2"
        Me.Splitter2.Size = New System.Drawing.Size(542, 4)
        Me.Splitter2.TabIndex = 12
        Me.Splitter2.TabStop = False
        '
        'Frm_BrowseSect
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(746, 632)
        Me.Controls.Add(Me.CtlCompEdit)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Splitter2)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.cfgSectLib)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "Frm_BrowseSect"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "编辑浏览截面类型"
        CType(Me.cfgSectLib, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.TabPage6.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
