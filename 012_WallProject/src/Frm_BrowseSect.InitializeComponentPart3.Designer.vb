Partial Public Class Frm_BrowseSect
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        '
        'txtLevelLBound3
        '
        Me.txtLevelLBound3.Size = New System.Drawing.Size(62, 21)
        Me.txtLevelLBound3.TabIndex = 72
        Me.txtLevelLBound3.Tag = "3"
        Me.txtLevelLBound3.Text = "TextBox3"
        '
        'Label33
        '
        Me.Label33.Location = New System.Drawing.Point(452, 85)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(32, 16)
        Me.Label33.TabIndex = 73
        Me.Label33.Text = "范围"
        '
        'txtLevelLSteel1
        '
        Me.txtLevelLSteel1.Location = New System.Drawing.Point(31, 80)
        Me.txtLevelLSteel1.Name = "txtLevelLSteel1"
        Me.txtLevelLSteel1.Size = New System.Drawing.Size(62, 21)
        Me.txtLevelLSteel1.TabIndex = 46
        Me.txtLevelLSteel1.Tag = "1"
        Me.txtLevelLSteel1.Text = "TextBox1"
        '
        'Label34
        '
        Me.Label34.Location = New System.Drawing.Point(3, 85)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(56, 16)
        Me.Label34.TabIndex = 62
        Me.Label34.Text = "类型"
        '
        'txtLevelLSteel3
        '
        Me.txtLevelLSteel3.Location = New System.Drawing.Point(391, 80)
        Me.txtLevelLSteel3.Name = "txtLevelLSteel3"
        Me.txtLevelLSteel3.Size = New System.Drawing.Size(62, 21)
        Me.txtLevelLSteel3.TabIndex = 48
        Me.txtLevelLSteel3.Tag = "3"
        Me.txtLevelLSteel3.Text = "TextBox3"
        '
        'txtLevelLSteel2
        '
        Me.txtLevelLSteel2.Location = New System.Drawing.Point(208, 80)
        Me.txtLevelLSteel2.Name = "txtLevelLSteel2"
        Me.txtLevelLSteel2.Size = New System.Drawing.Size(62, 21)
        Me.txtLevelLSteel2.TabIndex = 47
        Me.txtLevelLSteel2.Tag = "2"
        Me.txtLevelLSteel2.Text = "TextBox2"
        '
        'txtLevelLCode3
        '
        Me.txtLevelLCode3.BackColor = System.Drawing.SystemColors.MenuText
        Me.txtLevelLCode3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLevelLCode3.ForeColor = System.Drawing.Color.Red
        Me.txtLevelLCode3.Location = New System.Drawing.Point(404, 64)
        Me.txtLevelLCode3.Name = "txtLevelLCode3"
        Me.txtLevelLCode3.Size = New System.Drawing.Size(88, 14)
        Me.txtLevelLCode3.TabIndex = 21
        Me.txtLevelLCode3.Tag = "3"
        Me.txtLevelLCode3.Text = ""
        '
        'labLevelL3
        '
        Me.labLevelL3.BackColor = System.Drawing.Color.Black
        Me.labLevelL3.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labLevelL3.ForeColor = System.Drawing.Color.Aqua
        Me.labLevelL3.Location = New System.Drawing.Point(364, 64)
        Me.labLevelL3.Name = "labLevelL3"
        Me.labLevelL3.Size = New System.Drawing.Size(56, 14)
        Me.labLevelL3.TabIndex = 20
        Me.labLevelL3.Text = "编号 ="
        '
        'txtLevelLCode2
        '
        Me.txtLevelLCode2.BackColor = System.Drawing.SystemColors.MenuText
        Me.txtLevelLCode2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLevelLCode2.ForeColor = System.Drawing.Color.Red
        Me.txtLevelLCode2.Location = New System.Drawing.Point(224, 64)
        Me.txtLevelLCode2.Name = "txtLevelLCode2"
        Me.txtLevelLCode2.Size = New System.Drawing.Size(96, 14)
        Me.txtLevelLCode2.TabIndex = 19
        Me.txtLevelLCode2.Tag = "2"
        Me.txtLevelLCode2.Text = ""
        '
        'labLevelL2
        '
        Me.labLevelL2.BackColor = System.Drawing.Color.Black
        Me.labLevelL2.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labLevelL2.ForeColor = System.Drawing.Color.Aqua
        Me.labLevelL2.Location = New System.Drawing.Point(184, 64)
        Me.labLevelL2.Name = "labLevelL2"
        Me.labLevelL2.Size = New System.Drawing.Size(64, 14)
        Me.labLevelL2.TabIndex = 18
        Me.labLevelL2.Text = "编号 ="
        '
        'txtLevelLCode1
        '
        Me.txtLevelLCode1.BackColor = System.Drawing.SystemColors.MenuText
        Me.txtLevelLCode1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLevelLCode1.ForeColor = System.Drawing.Color.Red
        Me.txtLevelLCode1.Location = New System.Drawing.Point(48, 64)
        Me.txtLevelLCode1.Name = "txtLevelLCode1"
        Me.txtLevelLCode1.Size = New System.Drawing.Size(88, 14)
        Me.txtLevelLCode1.TabIndex = 17
        Me.txtLevelLCode1.Tag = "1"
        Me.txtLevelLCode1.Text = ""
        '
        'labLevelL1
        '
        Me.labLevelL1.BackColor = System.Drawing.Color.Black
        Me.labLevelL1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labLevelL1.ForeColor = System.Drawing.Color.Aqua
        Me.labLevelL1.Location = New System.Drawing.Point(5, 64)
        Me.labLevelL1.Name = "labLevelL1"
        Me.labLevelL1.Size = New System.Drawing.Size(60, 14)
        Me.labLevelL1.TabIndex = 16
        Me.labLevelL1.Text = "编号 ="
        '
        'ctlLevelL3
        '
        Me.ctlLevelL3.Location = New System.Drawing.Point(363, 8)
        Me.ctlLevelL3.Name = "ctlLevelL3"
        Me.ctlLevelL3.Size = New System.Drawing.Size(176, 72)
        Me.ctlLevelL3.TabIndex = 2
        Me.ctlLevelL3.Tag = "3"
        '
        'ctlLevelL2
        '
        Me.ctlLevelL2.Location = New System.Drawing.Point(184, 8)
        Me.ctlLevelL2.Name = "ctlLevelL2"
        Me.ctlLevelL2.Size = New System.Drawing.Size(176, 72)
        Me.ctlLevelL2.TabIndex = 1
        Me.ctlLevelL2.Tag = "2"
        '
        'ctlLevelL1
        '
        Me.ctlLevelL1.Location = New System.Drawing.Point(5, 8)
        Me.ctlLevelL1.Name = "ctlLevelL1"
        Me.ctlLevelL1.Size = New System.Drawing.Size(176, 72)
        Me.ctlLevelL1.TabIndex = 0
        Me.ctlLevelL1.Tag = "1"
        '
        'Label38
        '
        Me.Label38.Location = New System.Drawing.Point(182, 85)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(32, 16)
        Me.Label38.TabIndex = 66
        Me.Label38.Text = "类型"
        '
        'Label39
        '
        Me.Label39.Location = New System.Drawing.Point(363, 85)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(32, 16)
        Me.Label39.TabIndex = 70
        Me.Label39.Text = "类型"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.GroupBox3)
        Me.TabPage3.Location = New System.Drawing.Point(4, 21)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(534, 295)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "水平洞口右筋"
        Me.TabPage3.Visible = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txtLevelRBound7)
        Me.GroupBox3.Controls.Add(Me.Label40)
        Me.GroupBox3.Controls.Add(Me.txtLevelRBound8)
        Me.GroupBox3.Controls.Add(Me.Label41)
        Me.GroupBox3.Controls.Add(Me.txtLevelRBound9)
        Me.GroupBox3.Controls.Add(Me.Label42)
        Me.GroupBox3.Controls.Add(Me.txtLevelRSteel7)
        Me.GroupBox3.Controls.Add(Me.Label43)
        Me.GroupBox3.Controls.Add(Me.txtLevelRSteel9)
        Me.GroupBox3.Controls.Add(Me.txtLevelRSteel8)
        Me.GroupBox3.Controls.Add(Me.txtLevelRCode9)
        Me.GroupBox3.Controls.Add(Me.labLevelR9)
        Me.GroupBox3.Controls.Add(Me.txtLevelRCode8)
        Me.GroupBox3.Controls.Add(Me.labLevelR8)
        Me.GroupBox3.Controls.Add(Me.txtLevelRCode7)
        Me.GroupBox3.Controls.Add(Me.labLevelR7)
        Me.GroupBox3.Controls.Add(Me.ctlLevelR9)
        Me.GroupBox3.Controls.Add(Me.ctlLevelR8)
        Me.GroupBox3.Controls.Add(Me.ctlLevelR7)
        Me.GroupBox3.Controls.Add(Me.Label47)
        Me.GroupBox3.Controls.Add(Me.Label48)
        Me.GroupBox3.Controls.Add(Me.txtLevelRBound4)
        Me.GroupBox3.Controls.Add(Me.Label49)
        Me.GroupBox3.Controls.Add(Me.txtLevelRBound5)
        Me.GroupBox3.Controls.Add(Me.Label50)
        Me.GroupBox3.Controls.Add(Me.txtLevelRBound6)
        Me.GroupBox3.Controls.Add(Me.Label51)
        Me.GroupBox3.Controls.Add(Me.txtLevelRSteel4)
        Me.GroupBox3.Controls.Add(Me.Label52)
        Me.GroupBox3.Controls.Add(Me.txtLevelRSteel6)
        Me.GroupBox3.Controls.Add(Me.txtLevelRSteel5)
        Me.GroupBox3.Controls.Add(Me.txtLevelRCode6)
        Me.GroupBox3.Controls.Add(Me.labLevelR6)
        Me.GroupBox3.Controls.Add(Me.txtLevelRCode5)
        Me.GroupBox3.Controls.Add(Me.labLevelR5)
        Me.GroupBox3.Controls.Add(Me.txtLevelRCode4)
        Me.GroupBox3.Controls.Add(Me.labLevelR4)
        Me.GroupBox3.Controls.Add(Me.ctlLevelR6)
        Me.GroupBox3.Controls.Add(Me.ctlLevelR5)
        Me.GroupBox3.Controls.Add(Me.ctlLevelR4)
        Me.GroupBox3.Controls.Add(Me.Label56)
        Me.GroupBox3.Controls.Add(Me.Label57)
        Me.GroupBox3.Controls.Add(Me.txtLevelRBound1)
        Me.GroupBox3.Controls.Add(Me.Label58)
        Me.GroupBox3.Controls.Add(Me.txtLevelRBound2)
        Me.GroupBox3.Controls.Add(Me.Label59)
        Me.GroupBox3.Controls.Add(Me.txtLevelRBound3)
        Me.GroupBox3.Controls.Add(Me.Label60)
        Me.GroupBox3.Controls.Add(Me.txtLevelRSteel1)
        Me.GroupBox3.Controls.Add(Me.Label61)
        Me.GroupBox3.Controls.Add(Me.txtLevelRSteel3)
        Me.GroupBox3.Controls.Add(Me.txtLevelRSteel2)
        Me.GroupBox3.Controls.Add(Me.txtLevelRCode3)
        Me.GroupBox3.Controls.Add(Me.labLevelR3)
        Me.GroupBox3.Controls.Add(Me.txtLevelRCode2)
        Me.GroupBox3.Controls.Add(Me.labLevelR2)
        Me.GroupBox3.Controls.Add(Me.txtLevelRCode1)
        Me.GroupBox3.Controls.Add(Me.labLevelR1)
        Me.GroupBox3.Controls.Add(Me.ctlLevelR3)
        Me.GroupBox3.Controls.Add(Me.ctlLevelR2)
        Me.GroupBox3.Controls.Add(Me.ctlLevelR1)
        Me.GroupBox3.Controls.Add(Me.Label65)
        Me.GroupBox3.Controls.Add(Me.Label66)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox3.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(534, 295)
        Me.GroupBox3.TabIndex = 4
        Me.GroupBox3.TabStop = False
        '
        'txtLevelRBound7
        '
        Me.txtLevelRBound7.Location = New System.Drawing.Point(120, 272)
        Me.txtLevelRBound7.Name = "txtLevelRBound7"
        Me.txtLevelRBound7.Size = New System.Drawing.Size(62, 21)
        Me.txtLevelRBound7.TabIndex = 118
        Me.txtLevelRBound7.Tag = "7"
        Me.txtLevelRBound7.Text = "TextBox3"
        '
        'Label40
        '
        Me.Label40.Location = New System.Drawing.Point(94, 277)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(29, 16)
        Me.Label40.TabIndex = 119
        Me.Label40.Text = "范围"
        '
        'txtLevelRBound8
        '
        Me.txtLevelRBound8.Location = New System.Drawing.Point(300, 272)
        Me.txtLevelRBound8.Name = "txtLevelRBound8"
        Me.txtLevelRBound8.Size = New System.Drawing.Size(62, 21)
        Me.txtLevelRBound8.TabIndex = 116
        Me.txtLevelRBound8.Tag = "8"
        Me.txtLevelRBound8.Text = "TextBox3"
        '
        'Label41
        '
        Me.Label41.Location = New System.Drawing.Point(272, 277)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(32, 16)
        Me.Label41.TabIndex = 117
        Me.Label41.Text = "范围"
        '
        'txtLevelRBound9
        '
        Me.txtLevelRBound9.Location = New System.Drawing.Point(479, 272)
        Me.txtLevelRBound9.Name = "txtLevelRBound9"
        Me.txtLevelRBound9.Size = New System.Drawing.Size(62, 21)
        Me.txtLevelRBound9.TabIndex = 114
        Me.txtLevelRBound9.Tag = "9"
        Me.txtLevelRBound9.Text = "TextBox3"
        '
        'Label42
        '
        Me.Label42.Location = New System.Drawing.Point(453, 277)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(32, 16)
        Me.Label42.TabIndex = 115
        Me.Label42.Text = "范围"
        '
        'txtLevelRSteel7
        '
        Me.txtLevelRSteel7.Location = New System.Drawing.Point(32, 272)
        Me.txtLevelRSteel7.Name = "txtLevelRSteel7"
        Me.txtLevelRSteel7.Size = New System.Drawing.Size(62, 21)
        Me.txtLevelRSteel7.TabIndex = 108
        Me.txtLevelRSteel7.Tag = "7"
        Me.txtLevelRSteel7.Text = "TextBox1"
        '
        'Label43
        '
        Me.Label43.Location = New System.Drawing.Point(4, 277)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(56, 16)
        Me.Label43.TabIndex = 111
        Me.Label43.Text = "类型"
        '
        'txtLevelRSteel9
        '
        Me.txtLevelRSteel9.Location = New System.Drawing.Point(392, 272)
        Me.txtLevelRSteel9.Name = "txtLevelRSteel9"
        Me.txtLevelRSteel9.Size = New System.Drawing.Size(62, 21)
        Me.txtLevelRSteel9.TabIndex = 110
        Me.txtLevelRSteel9.Tag = "9"
        Me.txtLevelRSteel9.Text = "TextBox3"
        '
        'txtLevelRSteel8
        '
        Me.txtLevelRSteel8.Location = New System.Drawing.Point(209, 272)
        Me.txtLevelRSteel8.Name = "txtLevelRSteel8"
        Me.txtLevelRSteel8.Size = New System.Drawing.Size(62, 21)
        Me.txtLevelRSteel8.TabIndex = 109
        Me.txtLevelRSteel8.Tag = "8"
        Me.txtLevelRSteel8.Text = "TextBox2"
        '
        'txtLevelRCode9
        '
        Me.txtLevelRCode9.BackColor = System.Drawing.SystemColors.MenuText
        Me.txtLevelRCode9.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLevelRCode9.ForeColor = System.Drawing.Color.Red
        Me.txtLevelRCode9.Location = New System.Drawing.Point(404, 256)
        Me.txtLevelRCode9.Name = "txtLevelRCode9"
        Me.txtLevelRCode9.Size = New System.Drawing.Size(88, 14)
        Me.txtLevelRCode9.TabIndex = 107
        Me.txtLevelRCode9.Tag = "9"
        Me.txtLevelRCode9.Text = ""
        '
        'labLevelR9
        '
        Me.labLevelR9.BackColor = System.Drawing.Color.Black
        Me.labLevelR9.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labLevelR9.ForeColor = System.Drawing.Color.Aqua
        Me.labLevelR9.Location = New System.Drawing.Point(364, 256)
        Me.labLevelR9.Name = "labLevelR9"
        Me.labLevelR9.Size = New System.Drawing.Size(56, 14)
        Me.labLevelR9.TabIndex = 106
        Me.labLevelR9.Text = "编号 ="
        '
        'txtLevelRCode8
        '
        Me.txtLevelRCode8.BackColor = System.Drawing.SystemColors.MenuText
        Me.txtLevelRCode8.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLevelRCode8.ForeColor = System.Drawing.Color.Red
        Me.txtLevelRCode8.Location = New System.Drawing.Point(225, 256)
        Me.txtLevelRCode8.Name = "txtLevelRCode8"
        Me.txtLevelRCode8.Size = New System.Drawing.Size(96, 14)
        Me.txtLevelRCode8.TabIndex = 105
        Me.txtLevelRCode8.Tag = "8"
        Me.txtLevelRCode8.Text = ""
        '
        'labLevelR8
        '
        Me.labLevelR8.BackColor = System.Drawing.Color.Black
        Me.labLevelR8.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labLevelR8.ForeColor = System.Drawing.Color.Aqua
        Me.labLevelR8.Location = New System.Drawing.Point(185, 256)
        Me.labLevelR8.Name = "labLevelR8"
        Me.labLevelR8.Size = New System.Drawing.Size(64, 14)
        Me.labLevelR8.TabIndex = 104
        Me.labLevelR8.Text = "编号 ="
        '
        'txtLevelRCode7
        '
        Me.txtLevelRCode7.BackColor = System.Drawing.SystemColors.MenuText
        Me.txtLevelRCode7.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLevelRCode7.ForeColor = System.Drawing.Color.Red
        Me.txtLevelRCode7.Location = New System.Drawing.Point(49, 256)
        Me.txtLevelRCode7.Name = "txtLevelRCode7"
        Me.txtLevelRCode7.Size = New System.Drawing.Size(88, 14)
        Me.txtLevelRCode7.TabIndex = 103
        Me.txtLevelRCode7.Tag = "7"
        Me.txtLevelRCode7.Text = ""
        '
        'labLevelR7
        '
        Me.labLevelR7.BackColor = System.Drawing.Color.Black
        Me.labLevelR7.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labLevelR7.ForeColor = System.Drawing.Color.Aqua
        Me.labLevelR7.Location = New System.Drawing.Point(7, 256)
        Me.labLevelR7.Name = "labLevelR7"
        Me.labLevelR7.Size = New System.Drawing.Size(60, 14)
        Me.labLevelR7.TabIndex = 102
        Me.labLevelR7.Text = "编号 ="
        '
        'ctlLevelR9
        '
        Me.ctlLevelR9.Location = New System.Drawing.Point(363, 200)
        Me.ctlLevelR9.Name = "ctlLevelR9"
        Me.ctlLevelR9.Size = New System.Drawing.Size(176, 72)
        Me.ctlLevelR9.TabIndex = 101
        Me.ctlLevelR9.Tag = "9"
        '
        'ctlLevelR8
        '
        Me.ctlLevelR8.Location = New System.Drawing.Point(184, 200)
        Me.ctlLevelR8.Name = "ctlLevelR8"
        Me.ctlLevelR8.Size = New System.Drawing.Size(176, 72)
        Me.ctlLevelR8.TabIndex = 100
        Me.ctlLevelR8.Tag = "8"
        '
        'ctlLevelR7
        '
        Me.ctlLevelR7.Location = New System.Drawing.Point(5, 200)
        Me.ctlLevelR7.Name = "ctlLevelR7"
        Me.ctlLevelR7.Size = New System.Drawing.Size(176, 72)
        Me.ctlLevelR7.TabIndex = 99
        Me.ctlLevelR7.Tag = "7"
        '
        'Label47
        '
        Me.Label47.Location = New System.Drawing.Point(183, 277)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(32, 16)
        Me.Label47.TabIndex = 112
        Me.Label47.Text = "类型"
        '
        'Label48
        '
        Me.Label48.Location = New System.Drawing.Point(364, 277)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(32, 16)
        Me.Label48.TabIndex = 113
        Me.Label48.Text = "类型"
        '
        'txtLevelRBound4
        '
        Me.txtLevelRBound4.Location = New System.Drawing.Point(120, 176)
        Me.txtLevelRBound4.Name = "txtLevelRBound4"
        Me.txtLevelRBound4.Size = New System.Drawing.Size(62, 21)
        Me.txtLevelRBound4.TabIndex = 97
        Me.txtLevelRBound4.Tag = "4"
        Me.txtLevelRBound4.Text = "TextBox3"
        '
        'Label49
        '
        Me.Label49.Location = New System.Drawing.Point(94, 181)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(29, 16)
        Me.Label49.TabIndex = 98
        Me.Label49.Text = "范围"
        '
        'txtLevelRBound5
        '
        Me.txtLevelRBound5.Location = New System.Drawing.Point(300, 176)
        Me.txtLevelRBound5.Name = "txtLevelRBound5"
        Me.txtLevelRBound5.Size = New System.Drawing.Size(62, 21)
        Me.txtLevelRBound5.TabIndex = 95
        Me.txtLevelRBound5.Tag = "5"
        Me.txtLevelRBound5.Text = "TextBox3"
        '
        'Label50
        '
        Me.Label50.Location = New System.Drawing.Point(272, 181)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(32, 16)
        Me.Label50.TabIndex = 96
        Me.Label50.Text = "范围"
        '
        'txtLevelRBound6
        '
        Me.txtLevelRBound6.Location = New System.Drawing.Point(479, 176)
        Me.txtLevelRBound6.Name = "txtLevelRBound6"
        Me.txtLevelRBound6.Size = New System.Drawing.Size(62, 21)
        Me.txtLevelRBound6.TabIndex = 93
        Me.txtLevelRBound6.Tag = "6"
        Me.txtLevelRBound6.Text = "TextBox3"
        '
        'Label51
        '
        Me.Label51.Location = New System.Drawing.Point(453, 181)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(32, 16)
        Me.Label51.TabIndex = 94
        Me.Label51.Text = "范围"
        '
        'txtLevelRSteel4
        '
        Me.txtLevelRSteel4.Location = New System.Drawing.Point(32, 176)
        Me.txtLevelRSteel4.Name = "txtLevelRSteel4"
        Me.txtLevelRSteel4.Size = New System.Drawing.Size(62, 21)
        Me.txtLevelRSteel4.TabIndex = 87
        Me.txtLevelRSteel4.Tag = "4"
        Me.txtLevelRSteel4.Text = "TextBox1"
        '
        'Label52
        '
        Me.Label52.Location = New System.Drawing.Point(4, 181)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(56, 16)
        Me.Label52.TabIndex = 90
        Me.Label52.Text = "类型"
        '
        'txtLevelRSteel6
        '
        Me.txtLevelRSteel6.Location = New System.Drawing.Point(392, 176)
        Me.txtLevelRSteel6.Name = "txtLevelRSteel6"
        Me.txtLevelRSteel6.Size = New System.Drawing.Size(62, 21)
        Me.txtLevelRSteel6.TabIndex = 89
        Me.txtLevelRSteel6.Tag = "6"
        Me.txtLevelRSteel6.Text = "TextBox3"
        '
        'txtLevelRSteel5
        '
        Me.txtLevelRSteel5.Location = New System.Drawing.Point(209, 176)
        Me.txtLevelRSteel5.Name = "txtLevelRSteel5"
        Me.txtLevelRSteel5.Size = New System.Drawing.Size(62, 21)
        Me.txtLevelRSteel5.TabIndex = 88
        Me.txtLevelRSteel5.Tag = "5"
        Me.txtLevelRSteel5.Text = "TextBox2"
        '
        'txtLevelRCode6
        '
        Me.txtLevelRCode6.BackColor = System.Drawing.SystemColors.MenuText
        Me.txtLevelRCode6.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLevelRCode6.ForeColor = System.Drawing.Color.Red
        Me.txtLevelRCode6.Location = New System.Drawing.Point(404, 160)
        Me.txtLevelRCode6.Name = "txtLevelRCode6"
        Me.txtLevelRCode6.Size = New System.Drawing.Size(88, 14)
        Me.txtLevelRCode6.TabIndex = 86
        Me.txtLevelRCode6.Tag = "6"
        Me.txtLevelRCode6.Text = ""
        '
        'labLevelR6
        '
        Me.labLevelR6.BackColor = System.Drawing.Color.Black
        Me.labLevelR6.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labLevelR6.ForeColor = System.Drawing.Color.Aqua
        Me.labLevelR6.Location = New System.Drawing.Point(364, 160)
        Me.labLevelR6.Name = "labLevelR6"
        Me.labLevelR6.Size = New System.Drawing.Size(56, 14)
        Me.labLevelR6.TabIndex = 85
        Me.labLevelR6.Text = "编号 ="
        '
        'txtLevelRCode5
        '
        Me.txtLevelRCode5.BackColor = System.Drawing.SystemColors.MenuText
        Me.txtLevelRCode5.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLevelRCode5.ForeColor = System.Drawing.Color.Red
        Me.txtLevelRCode5.Location = New System.Drawing.Point(225, 160)
        Me.txtLevelRCode5.Name = "txtLevelRCode5"
        Me.txtLevelRCode5.Size = New System.Drawing.Size(96, 14)
        Me.txtLevelRCode5.TabIndex = 84
        Me.txtLevelRCode5.Tag = "5"
        Me.txtLevelRCode5.Text = ""
        '
        'labLevelR5
        '
        Me.labLevelR5.BackColor = System.Drawing.Color.Black
        Me.labLevelR5.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labLevelR5.ForeColor = System.Drawing.Color.Aqua
        Me.labLevelR5.Location = New System.Drawing.Point(185, 160)
        Me.labLevelR5.Name = "labLevelR5"
        Me.labLevelR5.Size = New System.Drawing.Size(64, 14)
        Me.labLevelR5.TabIndex = 83
        Me.labLevelR5.Text = "编号 ="
        '
        'txtLevelRCode4
        '
        Me.txtLevelRCode4.BackColor = System.Drawing.SystemColors.MenuText
        Me.txtLevelRCode4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLevelRCode4.ForeColor = System.Drawing.Color.Red
        Me.txtLevelRCode4.Location = New System.Drawing.Point(49, 160)
        Me.txtLevelRCode4.Name = "txtLevelRCode4"
        Me.txtLevelRCode4.Size = New System.Drawing.Size(88, 14)
        Me.txtLevelRCode4.TabIndex = 82
        Me.txtLevelRCode4.Tag = "4"
        Me.txtLevelRCode4.Text = ""
        '
        'labLevelR4
        '
        Me.labLevelR4.BackColor = System.Drawing.Color.Black
        Me.labLevelR4.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labLevelR4.ForeColor = System.Drawing.Color.Aqua
        Me.labLevelR4.Location = New System.Drawing.Point(7, 160)
        Me.labLevelR4.Name = "labLevelR4"
        Me.labLevelR4.Size = New System.Drawing.Size(60, 14)
        Me.labLevelR4.TabIndex = 81
        Me.labLevelR4.Text = "编号 ="
        '
        'ctlLevelR6
        '
        Me.ctlLevelR6.Location = New System.Drawing.Point(363, 104)
        Me.ctlLevelR6.Name = "ctlLevelR6"
        Me.ctlLevelR6.Size = New System.Drawing.Size(176, 72)
        Me.ctlLevelR6.TabIndex = 80
        Me.ctlLevelR6.Tag = "6"
        '
        'ctlLevelR5
        '
        Me.ctlLevelR5.Location = New System.Drawing.Point(184, 104)
        Me.ctlLevelR5.Name = "ctlLevelR5"
        Me.ctlLevelR5.Size = New System.Drawing.Size(176, 72)
        Me.ctlLevelR5.TabIndex = 79
        Me.ctlLevelR5.Tag = "5"
        '
        'ctlLevelR4
        '
        Me.ctlLevelR4.Location = New System.Drawing.Point(5, 104)
        Me.ctlLevelR4.Name = "ctlLevelR4"
        Me.ctlLevelR4.Size = New System.Drawing.Size(176, 72)
        Me.ctlLevelR4.TabIndex = 78
        Me.ctlLevelR4.Tag = "4"
        '
        'Label56
        '
        Me.Label56.Location = New System.Drawing.Point(183, 181)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(32, 16)
        Me.Label56.TabIndex = 91
        Me.Label56.Text = "类型"
        '
        'Label57
        '
        Me.Label57.Location = New System.Drawing.Point(364, 181)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(32, 16)
        Me.Label57.TabIndex = 92
        Me.Label57.Text = "类型"
        '
        'txtLevelRBound1
        '
        Me.txtLevelRBound1.Location = New System.Drawing.Point(119, 80)
        Me.txtLevelRBound1.Name = "txtLevelRBound1"
        Me.txtLevelRBound1.Size = New System.Drawing.Size(62, 21)
        Me.txtLevelRBound1.TabIndex = 76
        Me.txtLevelRBound1.Tag = "1"
        Me.txtLevelRBound1.Text = "TextBox3"
        '
        'Label58
        '
        Me.Label58.Location = New System.Drawing.Point(93, 85)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(29, 16)
        Me.Label58.TabIndex = 77
        Me.Label58.Text = "范围"
        '
        'txtLevelRBound2
        '
        Me.txtLevelRBound2.Location = New System.Drawing.Point(299, 80)
        Me.txtLevelRBound2.Name = "txtLevelRBound2"
        Me.txtLevelRBound2.Size = New System.Drawing.Size(62, 21)
        Me.txtLevelRBound2.TabIndex = 74
        Me.txtLevelRBound2.Tag = "2"
        Me.txtLevelRBound2.Text = "TextBox3"
        '
        'Label59
        '
        Me.Label59.Location = New System.Drawing.Point(271, 85)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(32, 16)
        Me.Label59.TabIndex = 75
        Me.Label59.Text = "范围"
        '
        'txtLevelRBound3
        '
        Me.txtLevelRBound3.Location = New System.Drawing.Point(478, 80)
        Me.txtLevelRBound3.Name = "txtLevelRBound3"
        Me.txtLevelRBound3.Size = New System.Drawing.Size(62, 21)
        Me.txtLevelRBound3.TabIndex = 72
        Me.txtLevelRBound3.Tag = "3"
        Me.txtLevelRBound3.Text = "TextBox3"
        '
        'Label60
        '
        Me.Label60.Location = New System.Drawing.Point(452, 85)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(32, 16)
        Me.Label60.TabIndex = 73
        Me.Label60.Text = "范围"
        '
        'txtLevelRSteel1
        '
        Me.txtLevelRSteel1.Location = New System.Drawing.Point(31, 80)
        Me.txtLevelRSteel1.Name = "txtLevelRSteel1"
        Me.txtLevelRSteel1.Size = New System.Drawing.Size(62, 21)
        Me.txtLevelRSteel1.TabIndex = 46
        Me.txtLevelRSteel1.Tag = "1"
        Me.txtLevelRSteel1.Text = "TextBox1"
        '
        'Label61
        '
        Me.Label61.Location = New System.Drawing.Point(3, 85)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(56, 16)
        Me.Label61.TabIndex = 62
        Me.Label61.Text = "类型"
        '
        'txtLevelRSteel3
        '
        Me.txtLevelRSteel3.Location = New System.Drawing.Point(391, 80)
        Me.txtLevelRSteel3.Name = "txtLevelRSteel3"
        Me.txtLevelRSteel3.Size = New System.Drawing.Size(62, 21)
        Me.txtLevelRSteel3.TabIndex = 48
        Me.txtLevelRSteel3.Tag = "3"
        Me.txtLevelRSteel3.Text = "TextBox3"
        '
        'txtLevelRSteel2
        '
        Me.txtLevelRSteel2.Location = New System.Drawing.Point(208, 80)
        Me.txtLevelRSteel2.Name = "txtLevelRSteel2"
        Me.txtLevelRSteel2.Size = New System.Drawing.Size(62, 21)
        Me.txtLevelRSteel2.TabIndex = 47
        Me.txtLevelRSteel2.Tag = "2"
        Me.txtLevelRSteel2.Text = "TextBox2"
        '
        'txtLevelRCode3
        '
        Me.txtLevelRCode3.BackColor = System.Drawing.SystemColors.MenuText
        Me.txtLevelRCode3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLevelRCode3.ForeColor = System.Drawing.Color.Red
        Me.txtLevelRCode3.Location = New System.Drawing.Point(403, 64)
        Me.txtLevelRCode3.Name = "txtLevelRCode3"
        Me.txtLevelRCode3.Size = New System.Drawing.Size(88, 14)
        Me.txtLevelRCode3.TabIndex = 21
        Me.txtLevelRCode3.Tag = "3"
        Me.txtLevelRCode3.Text = ""
        '
        'labLevelR3
        '
        Me.labLevelR3.BackColor = System.Drawing.Color.Black
        Me.labLevelR3.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labLevelR3.ForeColor = System.Drawing.Color.Aqua
        Me.labLevelR3.Location = New System.Drawing.Point(363, 64)
        Me.labLevelR3.Name = "labLevelR3"
        Me.labLevelR3.Size = New System.Drawing.Size(56, 14)
        Me.labLevelR3.TabIndex = 20
        Me.labLevelR3.Text = "编号 ="
        '
        'txtLevelRCode2
        '
        Me.txtLevelRCode2.BackColor = System.Drawing.SystemColors.MenuText
        Me.txtLevelRCode2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLevelRCode2.ForeColor = System.Drawing.Color.Red
        Me.txtLevelRCode2.Location = New System.Drawing.Point(224, 64)
        Me.txtLevelRCode2.Name = "txtLevelRCode2"
        Me.txtLevelRCode2.Size = New System.Drawing.Size(96, 14)
        Me.txtLevelRCode2.TabIndex = 19
        Me.txtLevelRCode2.Tag = "2"
        Me.txtLevelRCode2.Text = ""
        '
        'labLevelR2
        '
        Me.labLevelR2.BackColor = System.Drawing.Color.Black
        Me.labLevelR2.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labLevelR2.ForeColor = System.Drawing.Color.Aqua
        Me.labLevelR2.Location = New System.Drawing.Point(184, 64)
        Me.labLevelR2.Name = "labLevelR2"
        Me.labLevelR2.Size = New System.Drawing.Size(64, 14)
        Me.labLevelR2.TabIndex = 18
        Me.labLevelR2.Text = "编号 ="
        '
        'txtLevelRCode1
        '
        Me.txtLevelRCode1.BackColor = System.Drawing.SystemColors.MenuText
        Me.txtLevelRCode1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLevelRCode1.ForeColor = System.Drawing.Color.Red
        Me.txtLevelRCode1.Location = New System.Drawing.Point(48, 64)
        Me.txtLevelRCode1.Name = "txtLevelRCode1"
        Me.txtLevelRCode1.Size = New System.Drawing.Size(88, 14)
        Me.txtLevelRCode1.TabIndex = 17
        Me.txtLevelRCode1.Tag = "1"
        Me.txtLevelRCode1.Text = ""
        '
        'labLevelR1
        '
        Me.labLevelR1.BackColor = System.Drawing.Color.Black
        Me.labLevelR1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labLevelR1.ForeColor = System.Drawing.Color.Aqua
        Me.labLevelR1.Location = New System.Drawing.Point(6, 64)
        Me.labLevelR1.Name = "labLevelR1"
        Me.labLevelR1.Size = New System.Drawing.Size(60, 14)
        Me.labLevelR1.TabIndex = 16
        Me.labLevelR1.Text = "编号 ="
        '
        'ctlLevelR3
        '
        Me.ctlLevelR3.Location = New System.Drawing.Point(363, 8)
        Me.ctlLevelR3.Name = "ctlLevelR3"
        Me.ctlLevelR3.Size = New System.Drawing.Size(176, 72)
        Me.ctlLevelR3.TabIndex = 2
        Me.ctlLevelR3.Tag = "3"
        '
        'ctlLevelR2
        '
        Me.ctlLevelR2.Location = New System.Drawing.Point(184, 8)
        Me.ctlLevelR2.Name = "ctlLevelR2"
        Me.ctlLevelR2.Size = New System.Drawing.Size(176, 72)
        Me.ctlLevelR2.TabIndex = 1
        Me.ctlLevelR2.Tag = "2"
        '
        'ctlLevelR1
        '
        Me.ctlLevelR1.Location = New System.Drawing.Point(5, 8)
        Me.ctlLevelR1.Name = "ctlLevelR1"
        Me.ctlLevelR1.Size = New System.Drawing.Size(176, 72)
        Me.ctlLevelR1.TabIndex = 0
        Me.ctlLevelR1.Tag = "1"
        '
        'Label65
        '
        Me.Label65.Location = New System.Drawing.Point(182, 85)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(32, 16)
        Me.Label65.TabIndex = 66
        Me.Label65.Text = "类型"
        '
        'Label66
        '
        Me.Label66.Location = New System.Drawing.Point(363, 85)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(32, 16)
        Me.Label66.TabIndex = 70
    End Sub

End Class
