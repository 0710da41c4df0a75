Option Strict Off
Option Explicit On

Imports SteelProject
Imports System.Math
Imports ClassBatchPrint
Imports ClassImportData
Imports ClassMultiLine
Imports VB = Microsoft.VisualBasic

Partial Public Class Frm_BrowseSect
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart2()
        Me.txtLevelSteel5.Name = "txtLevelSteel5"
        Me.txtLevelSteel5.Size = New System.Drawing.Size(62, 21)
        Me.txtLevelSteel5.TabIndex = 88
        Me.txtLevelSteel5.Tag = "5"
        Me.txtLevelSteel5.Text = "TextBox2"
        Me.txtLevelCode6.BackColor = System.Drawing.SystemColors.MenuText
        Me.txtLevelCode6.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLevelCode6.ForeColor = System.Drawing.Color.Red
        Me.txtLevelCode6.Location = New System.Drawing.Point(405, 160)
        Me.txtLevelCode6.Name = "txtLevelCode6"
        Me.txtLevelCode6.Size = New System.Drawing.Size(88, 14)
        Me.txtLevelCode6.TabIndex = 86
        Me.txtLevelCode6.Tag = "6"
        Me.txtLevelCode6.Text = ""
        Me.labLevel6.BackColor = System.Drawing.Color.Black
        Me.labLevel6.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labLevel6.ForeColor = System.Drawing.Color.Aqua
        Me.labLevel6.Location = New System.Drawing.Point(365, 160)
        Me.labLevel6.Name = "labLevel6"
        Me.labLevel6.Size = New System.Drawing.Size(56, 14)
        Me.labLevel6.TabIndex = 85
        Me.labLevel6.Tag = "6"
        Me.labLevel6.Text = "编号 ="
        Me.txtLevelCode5.BackColor = System.Drawing.SystemColors.MenuText
        Me.txtLevelCode5.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLevelCode5.ForeColor = System.Drawing.Color.Red
        Me.txtLevelCode5.Location = New System.Drawing.Point(225, 160)
        Me.txtLevelCode5.Name = "txtLevelCode5"
        Me.txtLevelCode5.Size = New System.Drawing.Size(96, 14)
        Me.txtLevelCode5.TabIndex = 84
        Me.txtLevelCode5.Tag = "5"
        Me.txtLevelCode5.Text = ""
        Me.labLevel5.BackColor = System.Drawing.Color.Black
        Me.labLevel5.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labLevel5.ForeColor = System.Drawing.Color.Aqua
        Me.labLevel5.Location = New System.Drawing.Point(185, 160)
        Me.labLevel5.Name = "labLevel5"
        Me.labLevel5.Size = New System.Drawing.Size(64, 14)
        Me.labLevel5.TabIndex = 83
        Me.labLevel5.Tag = "5"
        Me.labLevel5.Text = "编号 ="
        Me.txtLevelCode4.BackColor = System.Drawing.SystemColors.MenuText
        Me.txtLevelCode4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLevelCode4.ForeColor = System.Drawing.Color.Red
        Me.txtLevelCode4.Location = New System.Drawing.Point(49, 160)
        Me.txtLevelCode4.Name = "txtLevelCode4"
        Me.txtLevelCode4.Size = New System.Drawing.Size(88, 14)
        Me.txtLevelCode4.TabIndex = 82
        Me.txtLevelCode4.Tag = "4"
        Me.txtLevelCode4.Text = ""
        Me.labLevel4.BackColor = System.Drawing.Color.Black
        Me.labLevel4.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labLevel4.ForeColor = System.Drawing.Color.Aqua
        Me.labLevel4.Location = New System.Drawing.Point(7, 160)
        Me.labLevel4.Name = "labLevel4"
        Me.labLevel4.Size = New System.Drawing.Size(60, 14)
        Me.labLevel4.TabIndex = 81
        Me.labLevel4.Tag = "4"
        Me.labLevel4.Text = "编号 ="
        Me.ctlLevel6.Location = New System.Drawing.Point(364, 104)
        Me.ctlLevel6.Name = "ctlLevel6"
        Me.ctlLevel6.Size = New System.Drawing.Size(176, 72)
        Me.ctlLevel6.TabIndex = 80
        Me.ctlLevel6.Tag = "6"
        Me.ctlLevel5.Location = New System.Drawing.Point(184, 104)
        Me.ctlLevel5.Name = "ctlLevel5"
        Me.ctlLevel5.Size = New System.Drawing.Size(177, 72)
        Me.ctlLevel5.TabIndex = 79
        Me.ctlLevel5.Tag = "5"
        Me.ctlLevel4.Location = New System.Drawing.Point(5, 104)
        Me.ctlLevel4.Name = "ctlLevel4"
        Me.ctlLevel4.Size = New System.Drawing.Size(176, 72)
        Me.ctlLevel4.TabIndex = 78
        Me.ctlLevel4.Tag = "4"
        Me.Label134.Location = New System.Drawing.Point(183, 181)
        Me.Label134.Name = "Label134"
        Me.Label134.Size = New System.Drawing.Size(32, 16)
        Me.Label134.TabIndex = 91
        Me.Label134.Text = "类型"
        Me.Label135.Location = New System.Drawing.Point(365, 181)
        Me.Label135.Name = "Label135"
        Me.Label135.Size = New System.Drawing.Size(32, 16)
        Me.Label135.TabIndex = 92
        Me.Label135.Text = "类型"
        Me.txtLevelBound1.Location = New System.Drawing.Point(119, 80)
        Me.txtLevelBound1.Name = "txtLevelBound1"
        Me.txtLevelBound1.Size = New System.Drawing.Size(62, 21)
        Me.txtLevelBound1.TabIndex = 76
        Me.txtLevelBound1.Tag = "1"
        Me.txtLevelBound1.Text = "TextBox3"
        Me.Label15.Location = New System.Drawing.Point(93, 85)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(29, 16)
        Me.Label15.TabIndex = 77
        Me.Label15.Text = "范围"
        Me.txtLevelBound2.Location = New System.Drawing.Point(299, 80)
        Me.txtLevelBound2.Name = "txtLevelBound2"
        Me.txtLevelBound2.Size = New System.Drawing.Size(62, 21)
        Me.txtLevelBound2.TabIndex = 74
        Me.txtLevelBound2.Tag = "2"
        Me.txtLevelBound2.Text = "TextBox3"
        Me.Label11.Location = New System.Drawing.Point(271, 85)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(32, 16)
        Me.Label11.TabIndex = 75
        Me.Label11.Text = "范围"
        Me.txtLevelBound3.Location = New System.Drawing.Point(479, 80)
        Me.txtLevelBound3.Name = "txtLevelBound3"
        Me.txtLevelBound3.Size = New System.Drawing.Size(62, 21)
        Me.txtLevelBound3.TabIndex = 72
        Me.txtLevelBound3.Tag = "3"
        Me.txtLevelBound3.Text = "TextBox3"
        Me.Label7.Location = New System.Drawing.Point(453, 85)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(32, 16)
        Me.Label7.TabIndex = 73
        Me.Label7.Text = "范围"
        Me.txtLevelSteel1.Location = New System.Drawing.Point(31, 80)
        Me.txtLevelSteel1.Name = "txtLevelSteel1"
        Me.txtLevelSteel1.Size = New System.Drawing.Size(62, 21)
        Me.txtLevelSteel1.TabIndex = 46
        Me.txtLevelSteel1.Tag = "1"
        Me.txtLevelSteel1.Text = "TextBox1"
        Me.Label1.Location = New System.Drawing.Point(3, 85)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 16)
        Me.Label1.TabIndex = 62
        Me.Label1.Text = "类型"
        Me.txtLevelSteel3.Location = New System.Drawing.Point(392, 80)
        Me.txtLevelSteel3.Name = "txtLevelSteel3"
        Me.txtLevelSteel3.Size = New System.Drawing.Size(62, 21)
        Me.txtLevelSteel3.TabIndex = 48
        Me.txtLevelSteel3.Tag = "3"
        Me.txtLevelSteel3.Text = "TextBox3"
        Me.txtLevelSteel2.Location = New System.Drawing.Point(208, 80)
        Me.txtLevelSteel2.Name = "txtLevelSteel2"
        Me.txtLevelSteel2.Size = New System.Drawing.Size(62, 21)
        Me.txtLevelSteel2.TabIndex = 47
        Me.txtLevelSteel2.Tag = "2"
        Me.txtLevelSteel2.Text = "TextBox2"
        Me.txtLevelCode3.BackColor = System.Drawing.SystemColors.MenuText
        Me.txtLevelCode3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLevelCode3.ForeColor = System.Drawing.Color.Red
        Me.txtLevelCode3.Location = New System.Drawing.Point(404, 64)
        Me.txtLevelCode3.Name = "txtLevelCode3"
        Me.txtLevelCode3.Size = New System.Drawing.Size(88, 14)
        Me.txtLevelCode3.TabIndex = 21
        Me.txtLevelCode3.Tag = "3"
        Me.txtLevelCode3.Text = ""
        Me.labLevel3.BackColor = System.Drawing.Color.Black
        Me.labLevel3.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labLevel3.ForeColor = System.Drawing.Color.Aqua
        Me.labLevel3.Location = New System.Drawing.Point(364, 64)
        Me.labLevel3.Name = "labLevel3"
        Me.labLevel3.Size = New System.Drawing.Size(56, 14)
        Me.labLevel3.TabIndex = 20
        Me.labLevel3.Tag = "3"
        Me.labLevel3.Text = "编号 ="
        Me.txtLevelCode2.BackColor = System.Drawing.SystemColors.MenuText
        Me.txtLevelCode2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLevelCode2.ForeColor = System.Drawing.Color.Red
        Me.txtLevelCode2.Location = New System.Drawing.Point(224, 64)
        Me.txtLevelCode2.Name = "txtLevelCode2"
        Me.txtLevelCode2.Size = New System.Drawing.Size(96, 14)
        Me.txtLevelCode2.TabIndex = 19
        Me.txtLevelCode2.Tag = "2"
        Me.txtLevelCode2.Text = ""
        Me.labLevel2.BackColor = System.Drawing.Color.Black
        Me.labLevel2.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labLevel2.ForeColor = System.Drawing.Color.Aqua
        Me.labLevel2.Location = New System.Drawing.Point(184, 64)
        Me.labLevel2.Name = "labLevel2"
        Me.labLevel2.Size = New System.Drawing.Size(64, 14)
        Me.labLevel2.TabIndex = 18
        Me.labLevel2.Tag = "2"
        Me.labLevel2.Text = "编号 ="
        Me.txtLevelCode1.BackColor = System.Drawing.SystemColors.MenuText
        Me.txtLevelCode1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLevelCode1.ForeColor = System.Drawing.Color.Red
        Me.txtLevelCode1.Location = New System.Drawing.Point(48, 64)
        Me.txtLevelCode1.Name = "txtLevelCode1"
        Me.txtLevelCode1.Size = New System.Drawing.Size(88, 14)
        Me.txtLevelCode1.TabIndex = 17
        Me.txtLevelCode1.Tag = "1"
        Me.txtLevelCode1.Text = ""
        Me.labLevel1.BackColor = System.Drawing.Color.Black
        Me.labLevel1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labLevel1.ForeColor = System.Drawing.Color.Aqua
        Me.labLevel1.Location = New System.Drawing.Point(6, 64)
        Me.labLevel1.Name = "labLevel1"
        Me.labLevel1.Size = New System.Drawing.Size(42, 14)
        Me.labLevel1.TabIndex = 16
        Me.labLevel1.Tag = "1"
        Me.labLevel1.Text = "编号 ="
        Me.ctlLevel3.Location = New System.Drawing.Point(364, 8)
        Me.ctlLevel3.Name = "ctlLevel3"
        Me.ctlLevel3.Size = New System.Drawing.Size(176, 72)
        Me.ctlLevel3.TabIndex = 2
        Me.ctlLevel3.Tag = "3"
        Me.ctlLevel2.Location = New System.Drawing.Point(184, 8)
        Me.ctlLevel2.Name = "ctlLevel2"
        Me.ctlLevel2.Size = New System.Drawing.Size(177, 72)
        Me.ctlLevel2.TabIndex = 1
        Me.ctlLevel2.Tag = "2"
        Me.ctlLevel1.Location = New System.Drawing.Point(5, 8)
        Me.ctlLevel1.Name = "ctlLevel1"
        Me.ctlLevel1.Size = New System.Drawing.Size(176, 72)
        Me.ctlLevel1.TabIndex = 0
        Me.ctlLevel1.Tag = "1"
        Me.Label5.Location = New System.Drawing.Point(182, 85)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(32, 16)
        Me.Label5.TabIndex = 66
        Me.Label5.Text = "类型"
        Me.Label9.Location = New System.Drawing.Point(364, 85)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(32, 16)
        Me.Label9.TabIndex = 70
        Me.Label9.Text = "类型"
        Me.TabPage2.Controls.Add(Me.GroupBox2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 21)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(534, 295)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "水平洞口左筋"
        Me.TabPage2.Visible = False
        Me.GroupBox2.Controls.Add(Me.txtLevelLBound7)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.txtLevelLBound8)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.txtLevelLBound9)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.txtLevelLSteel7)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.txtLevelLSteel9)
        Me.GroupBox2.Controls.Add(Me.txtLevelLSteel8)
        Me.GroupBox2.Controls.Add(Me.txtLevelLCode9)
        Me.GroupBox2.Controls.Add(Me.labLevelL9)
        Me.GroupBox2.Controls.Add(Me.txtLevelLCode8)
        Me.GroupBox2.Controls.Add(Me.labLevelL8)
        Me.GroupBox2.Controls.Add(Me.txtLevelLCode7)
        Me.GroupBox2.Controls.Add(Me.labLevelL7)
        Me.GroupBox2.Controls.Add(Me.ctlLevelL9)
        Me.GroupBox2.Controls.Add(Me.ctlLevelL8)
        Me.GroupBox2.Controls.Add(Me.ctlLevelL7)
        Me.GroupBox2.Controls.Add(Me.Label20)
        Me.GroupBox2.Controls.Add(Me.Label21)
        Me.GroupBox2.Controls.Add(Me.txtLevelLBound4)
        Me.GroupBox2.Controls.Add(Me.Label22)
        Me.GroupBox2.Controls.Add(Me.txtLevelLBound5)
        Me.GroupBox2.Controls.Add(Me.Label23)
        Me.GroupBox2.Controls.Add(Me.txtLevelLBound6)
        Me.GroupBox2.Controls.Add(Me.Label24)
        Me.GroupBox2.Controls.Add(Me.txtLevelLSteel4)
        Me.GroupBox2.Controls.Add(Me.Label25)
        Me.GroupBox2.Controls.Add(Me.txtLevelLSteel6)
        Me.GroupBox2.Controls.Add(Me.txtLevelLSteel5)
        Me.GroupBox2.Controls.Add(Me.txtLevelLCode6)
        Me.GroupBox2.Controls.Add(Me.labLevelL6)
        Me.GroupBox2.Controls.Add(Me.txtLevelLCode5)
        Me.GroupBox2.Controls.Add(Me.labLevelL5)
        Me.GroupBox2.Controls.Add(Me.txtLevelLCode4)
        Me.GroupBox2.Controls.Add(Me.labLevelL4)
        Me.GroupBox2.Controls.Add(Me.ctlLevelL6)
        Me.GroupBox2.Controls.Add(Me.ctlLevelL5)
        Me.GroupBox2.Controls.Add(Me.ctlLevelL4)
        Me.GroupBox2.Controls.Add(Me.Label29)
        Me.GroupBox2.Controls.Add(Me.Label30)
        Me.GroupBox2.Controls.Add(Me.txtLevelLBound1)
        Me.GroupBox2.Controls.Add(Me.Label31)
        Me.GroupBox2.Controls.Add(Me.txtLevelLBound2)
        Me.GroupBox2.Controls.Add(Me.Label32)
        Me.GroupBox2.Controls.Add(Me.txtLevelLBound3)
        Me.GroupBox2.Controls.Add(Me.Label33)
        Me.GroupBox2.Controls.Add(Me.txtLevelLSteel1)
        Me.GroupBox2.Controls.Add(Me.Label34)
        Me.GroupBox2.Controls.Add(Me.txtLevelLSteel3)
        Me.GroupBox2.Controls.Add(Me.txtLevelLSteel2)
        Me.GroupBox2.Controls.Add(Me.txtLevelLCode3)
        Me.GroupBox2.Controls.Add(Me.labLevelL3)
        Me.GroupBox2.Controls.Add(Me.txtLevelLCode2)
        Me.GroupBox2.Controls.Add(Me.labLevelL2)
        Me.GroupBox2.Controls.Add(Me.txtLevelLCode1)
        Me.GroupBox2.Controls.Add(Me.labLevelL1)
        Me.GroupBox2.Controls.Add(Me.ctlLevelL3)
        Me.GroupBox2.Controls.Add(Me.ctlLevelL2)
        Me.GroupBox2.Controls.Add(Me.ctlLevelL1)
        Me.GroupBox2.Controls.Add(Me.Label38)
        Me.GroupBox2.Controls.Add(Me.Label39)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(534, 295)
        Me.GroupBox2.TabIndex = 4
        Me.GroupBox2.TabStop = False
        Me.txtLevelLBound7.Location = New System.Drawing.Point(120, 272)
        Me.txtLevelLBound7.Name = "txtLevelLBound7"
        Me.txtLevelLBound7.Size = New System.Drawing.Size(62, 21)
        Me.txtLevelLBound7.TabIndex = 118
        Me.txtLevelLBound7.Tag = "7"
        Me.txtLevelLBound7.Text = "TextBox3"
        Me.Label4.Location = New System.Drawing.Point(94, 277)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(29, 16)
        Me.Label4.TabIndex = 119
        Me.Label4.Text = "范围"
        Me.txtLevelLBound8.Location = New System.Drawing.Point(300, 272)
        Me.txtLevelLBound8.Name = "txtLevelLBound8"
        Me.txtLevelLBound8.Size = New System.Drawing.Size(62, 21)
        Me.txtLevelLBound8.TabIndex = 116
        Me.txtLevelLBound8.Tag = "8"
        Me.txtLevelLBound8.Text = "TextBox3"
        Me.Label8.Location = New System.Drawing.Point(272, 277)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(32, 16)
        Me.Label8.TabIndex = 117
        Me.Label8.Text = "范围"
        Me.txtLevelLBound9.Location = New System.Drawing.Point(478, 272)
        Me.txtLevelLBound9.Name = "txtLevelLBound9"
        Me.txtLevelLBound9.Size = New System.Drawing.Size(62, 21)
        Me.txtLevelLBound9.TabIndex = 114
        Me.txtLevelLBound9.Tag = "9"
        Me.txtLevelLBound9.Text = "TextBox3"
        Me.Label12.Location = New System.Drawing.Point(452, 277)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(32, 16)
        Me.Label12.TabIndex = 115
        Me.Label12.Text = "范围"
        Me.txtLevelLSteel7.Location = New System.Drawing.Point(32, 272)
        Me.txtLevelLSteel7.Name = "txtLevelLSteel7"
        Me.txtLevelLSteel7.Size = New System.Drawing.Size(62, 21)
        Me.txtLevelLSteel7.TabIndex = 108
        Me.txtLevelLSteel7.Tag = "7"
        Me.txtLevelLSteel7.Text = "TextBox1"
        Me.Label16.Location = New System.Drawing.Point(4, 277)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(56, 16)
        Me.Label16.TabIndex = 111
        Me.Label16.Text = "类型"
        Me.txtLevelLSteel9.Location = New System.Drawing.Point(391, 272)
        Me.txtLevelLSteel9.Name = "txtLevelLSteel9"
        Me.txtLevelLSteel9.Size = New System.Drawing.Size(62, 21)
        Me.txtLevelLSteel9.TabIndex = 110
        Me.txtLevelLSteel9.Tag = "9"
        Me.txtLevelLSteel9.Text = "TextBox3"
        Me.txtLevelLSteel8.Location = New System.Drawing.Point(209, 272)
        Me.txtLevelLSteel8.Name = "txtLevelLSteel8"
        Me.txtLevelLSteel8.Size = New System.Drawing.Size(62, 21)
        Me.txtLevelLSteel8.TabIndex = 109
        Me.txtLevelLSteel8.Tag = "8"
        Me.txtLevelLSteel8.Text = "TextBox2"
        Me.txtLevelLCode9.BackColor = System.Drawing.SystemColors.MenuText
        Me.txtLevelLCode9.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLevelLCode9.ForeColor = System.Drawing.Color.Red
        Me.txtLevelLCode9.Location = New System.Drawing.Point(405, 256)
        Me.txtLevelLCode9.Name = "txtLevelLCode9"
        Me.txtLevelLCode9.Size = New System.Drawing.Size(88, 14)
        Me.txtLevelLCode9.TabIndex = 107
        Me.txtLevelLCode9.Tag = "9"
        Me.txtLevelLCode9.Text = ""
        Me.labLevelL9.BackColor = System.Drawing.Color.Black
        Me.labLevelL9.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labLevelL9.ForeColor = System.Drawing.Color.Aqua
        Me.labLevelL9.Location = New System.Drawing.Point(365, 256)
        Me.labLevelL9.Name = "labLevelL9"
        Me.labLevelL9.Size = New System.Drawing.Size(56, 14)
        Me.labLevelL9.TabIndex = 106
        Me.labLevelL9.Text = "编号 ="
        Me.txtLevelLCode8.BackColor = System.Drawing.SystemColors.MenuText
        Me.txtLevelLCode8.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLevelLCode8.ForeColor = System.Drawing.Color.Red
        Me.txtLevelLCode8.Location = New System.Drawing.Point(225, 256)
        Me.txtLevelLCode8.Name = "txtLevelLCode8"
        Me.txtLevelLCode8.Size = New System.Drawing.Size(96, 14)
        Me.txtLevelLCode8.TabIndex = 105
        Me.txtLevelLCode8.Tag = "8"
        Me.txtLevelLCode8.Text = ""
        Me.labLevelL8.BackColor = System.Drawing.Color.Black
        Me.labLevelL8.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labLevelL8.ForeColor = System.Drawing.Color.Aqua
        Me.labLevelL8.Location = New System.Drawing.Point(185, 256)
        Me.labLevelL8.Name = "labLevelL8"
        Me.labLevelL8.Size = New System.Drawing.Size(64, 14)
        Me.labLevelL8.TabIndex = 104
        Me.labLevelL8.Text = "编号 ="
        Me.txtLevelLCode7.BackColor = System.Drawing.SystemColors.MenuText
        Me.txtLevelLCode7.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLevelLCode7.ForeColor = System.Drawing.Color.Red
        Me.txtLevelLCode7.Location = New System.Drawing.Point(49, 256)
        Me.txtLevelLCode7.Name = "txtLevelLCode7"
        Me.txtLevelLCode7.Size = New System.Drawing.Size(88, 14)
        Me.txtLevelLCode7.TabIndex = 103
        Me.txtLevelLCode7.Tag = "7"
        Me.txtLevelLCode7.Text = ""
        Me.labLevelL7.BackColor = System.Drawing.Color.Black
        Me.labLevelL7.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labLevelL7.ForeColor = System.Drawing.Color.Aqua
        Me.labLevelL7.Location = New System.Drawing.Point(5, 256)
        Me.labLevelL7.Name = "labLevelL7"
        Me.labLevelL7.Size = New System.Drawing.Size(60, 14)
        Me.labLevelL7.TabIndex = 102
        Me.labLevelL7.Text = "编号 ="
        Me.ctlLevelL9.Location = New System.Drawing.Point(363, 200)
        Me.ctlLevelL9.Name = "ctlLevelL9"
        Me.ctlLevelL9.Size = New System.Drawing.Size(176, 72)
        Me.ctlLevelL9.TabIndex = 101
        Me.ctlLevelL9.Tag = "9"
        Me.ctlLevelL8.Location = New System.Drawing.Point(184, 200)
        Me.ctlLevelL8.Name = "ctlLevelL8"
        Me.ctlLevelL8.Size = New System.Drawing.Size(176, 72)
        Me.ctlLevelL8.TabIndex = 100
        Me.ctlLevelL8.Tag = "8"
        Me.ctlLevelL7.Location = New System.Drawing.Point(5, 200)
        Me.ctlLevelL7.Name = "ctlLevelL7"
        Me.ctlLevelL7.Size = New System.Drawing.Size(176, 72)
        Me.ctlLevelL7.TabIndex = 99
        Me.ctlLevelL7.Tag = "7"
        Me.Label20.Location = New System.Drawing.Point(183, 277)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(32, 16)
        Me.Label20.TabIndex = 112
        Me.Label20.Text = "类型"
        Me.Label21.Location = New System.Drawing.Point(363, 277)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(32, 16)
        Me.Label21.TabIndex = 113
        Me.Label21.Text = "类型"
        Me.txtLevelLBound4.Location = New System.Drawing.Point(120, 176)
        Me.txtLevelLBound4.Name = "txtLevelLBound4"
        Me.txtLevelLBound4.Size = New System.Drawing.Size(62, 21)
        Me.txtLevelLBound4.TabIndex = 97
        Me.txtLevelLBound4.Tag = "4"
        Me.txtLevelLBound4.Text = "TextBox3"
        Me.Label22.Location = New System.Drawing.Point(94, 181)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(29, 16)
        Me.Label22.TabIndex = 98
        Me.Label22.Text = "范围"
        Me.txtLevelLBound5.Location = New System.Drawing.Point(300, 176)
        Me.txtLevelLBound5.Name = "txtLevelLBound5"
        Me.txtLevelLBound5.Size = New System.Drawing.Size(62, 21)
        Me.txtLevelLBound5.TabIndex = 95
        Me.txtLevelLBound5.Tag = "5"
        Me.txtLevelLBound5.Text = "TextBox3"
        Me.Label23.Location = New System.Drawing.Point(272, 181)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(32, 16)
        Me.Label23.TabIndex = 96
        Me.Label23.Text = "范围"
        Me.txtLevelLBound6.Location = New System.Drawing.Point(478, 176)
        Me.txtLevelLBound6.Name = "txtLevelLBound6"
        Me.txtLevelLBound6.Size = New System.Drawing.Size(62, 21)
        Me.txtLevelLBound6.TabIndex = 93
        Me.txtLevelLBound6.Tag = "6"
        Me.txtLevelLBound6.Text = "TextBox3"
        Me.Label24.Location = New System.Drawing.Point(452, 181)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(32, 16)
        Me.Label24.TabIndex = 94
        Me.Label24.Text = "范围"
        Me.txtLevelLSteel4.Location = New System.Drawing.Point(32, 176)
        Me.txtLevelLSteel4.Name = "txtLevelLSteel4"
        Me.txtLevelLSteel4.Size = New System.Drawing.Size(62, 21)
        Me.txtLevelLSteel4.TabIndex = 87
        Me.txtLevelLSteel4.Tag = "4"
        Me.txtLevelLSteel4.Text = "TextBox1"
        Me.Label25.Location = New System.Drawing.Point(4, 181)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(56, 16)
        Me.Label25.TabIndex = 90
        Me.Label25.Text = "类型"
        Me.txtLevelLSteel6.Location = New System.Drawing.Point(391, 176)
        Me.txtLevelLSteel6.Name = "txtLevelLSteel6"
        Me.txtLevelLSteel6.Size = New System.Drawing.Size(62, 21)
        Me.txtLevelLSteel6.TabIndex = 89
        Me.txtLevelLSteel6.Tag = "6"
        Me.txtLevelLSteel6.Text = "TextBox3"
        Me.txtLevelLSteel5.Location = New System.Drawing.Point(209, 176)
        Me.txtLevelLSteel5.Name = "txtLevelLSteel5"
        Me.txtLevelLSteel5.Size = New System.Drawing.Size(62, 21)
        Me.txtLevelLSteel5.TabIndex = 88
        Me.txtLevelLSteel5.Tag = "5"
        Me.txtLevelLSteel5.Text = "TextBox2"
        Me.txtLevelLCode6.BackColor = System.Drawing.SystemColors.MenuText
        Me.txtLevelLCode6.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLevelLCode6.ForeColor = System.Drawing.Color.Red
        Me.txtLevelLCode6.Location = New System.Drawing.Point(405, 160)
        Me.txtLevelLCode6.Name = "txtLevelLCode6"
        Me.txtLevelLCode6.Size = New System.Drawing.Size(88, 14)
        Me.txtLevelLCode6.TabIndex = 86
        Me.txtLevelLCode6.Tag = "6"
        Me.txtLevelLCode6.Text = ""
        Me.labLevelL6.BackColor = System.Drawing.Color.Black
        Me.labLevelL6.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labLevelL6.ForeColor = System.Drawing.Color.Aqua
        Me.labLevelL6.Location = New System.Drawing.Point(365, 160)
        Me.labLevelL6.Name = "labLevelL6"
        Me.labLevelL6.Size = New System.Drawing.Size(56, 14)
        Me.labLevelL6.TabIndex = 85
        Me.labLevelL6.Text = "编号 ="
        Me.txtLevelLCode5.BackColor = System.Drawing.SystemColors.MenuText
        Me.txtLevelLCode5.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLevelLCode5.ForeColor = System.Drawing.Color.Red
        Me.txtLevelLCode5.Location = New System.Drawing.Point(225, 160)
        Me.txtLevelLCode5.Name = "txtLevelLCode5"
        Me.txtLevelLCode5.Size = New System.Drawing.Size(96, 14)
        Me.txtLevelLCode5.TabIndex = 84
        Me.txtLevelLCode5.Tag = "5"
        Me.txtLevelLCode5.Text = ""
        Me.labLevelL5.BackColor = System.Drawing.Color.Black
        Me.labLevelL5.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labLevelL5.ForeColor = System.Drawing.Color.Aqua
        Me.labLevelL5.Location = New System.Drawing.Point(185, 160)
        Me.labLevelL5.Name = "labLevelL5"
        Me.labLevelL5.Size = New System.Drawing.Size(64, 14)
        Me.labLevelL5.TabIndex = 83
        Me.labLevelL5.Text = "编号 ="
        Me.txtLevelLCode4.BackColor = System.Drawing.SystemColors.MenuText
        Me.txtLevelLCode4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLevelLCode4.ForeColor = System.Drawing.Color.Red
        Me.txtLevelLCode4.Location = New System.Drawing.Point(49, 160)
        Me.txtLevelLCode4.Name = "txtLevelLCode4"
        Me.txtLevelLCode4.Size = New System.Drawing.Size(88, 14)
        Me.txtLevelLCode4.TabIndex = 82
        Me.txtLevelLCode4.Tag = "4"
        Me.txtLevelLCode4.Text = ""
        Me.labLevelL4.BackColor = System.Drawing.Color.Black
        Me.labLevelL4.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labLevelL4.ForeColor = System.Drawing.Color.Aqua
        Me.labLevelL4.Location = New System.Drawing.Point(5, 160)
        Me.labLevelL4.Name = "labLevelL4"
        Me.labLevelL4.Size = New System.Drawing.Size(60, 14)
        Me.labLevelL4.TabIndex = 81
        Me.labLevelL4.Text = "编号 ="
        Me.ctlLevelL6.Location = New System.Drawing.Point(363, 104)
        Me.ctlLevelL6.Name = "ctlLevelL6"
        Me.ctlLevelL6.Size = New System.Drawing.Size(176, 72)
        Me.ctlLevelL6.TabIndex = 80
        Me.ctlLevelL6.Tag = "6"
        Me.ctlLevelL5.Location = New System.Drawing.Point(184, 104)
        Me.ctlLevelL5.Name = "ctlLevelL5"
        Me.ctlLevelL5.Size = New System.Drawing.Size(176, 72)
        Me.ctlLevelL5.TabIndex = 79
        Me.ctlLevelL5.Tag = "5"
        Me.ctlLevelL4.Location = New System.Drawing.Point(5, 104)
        Me.ctlLevelL4.Name = "ctlLevelL4"
        Me.ctlLevelL4.Size = New System.Drawing.Size(176, 72)
        Me.ctlLevelL4.TabIndex = 78
        Me.ctlLevelL4.Tag = "4"
        Me.Label29.Location = New System.Drawing.Point(183, 181)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(32, 16)
        Me.Label29.TabIndex = 91
        Me.Label29.Text = "类型"
        Me.Label30.Location = New System.Drawing.Point(363, 181)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(32, 16)
        Me.Label30.TabIndex = 92
        Me.Label30.Text = "类型"
        Me.txtLevelLBound1.Location = New System.Drawing.Point(119, 80)
        Me.txtLevelLBound1.Name = "txtLevelLBound1"
        Me.txtLevelLBound1.Size = New System.Drawing.Size(62, 21)
        Me.txtLevelLBound1.TabIndex = 76
        Me.txtLevelLBound1.Tag = "1"
        Me.txtLevelLBound1.Text = "TextBox3"
        Me.Label31.Location = New System.Drawing.Point(93, 85)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(29, 16)
        Me.Label31.TabIndex = 77
        Me.Label31.Text = "范围"
        Me.txtLevelLBound2.Location = New System.Drawing.Point(299, 80)
        Me.txtLevelLBound2.Name = "txtLevelLBound2"
        Me.txtLevelLBound2.Size = New System.Drawing.Size(62, 21)
        Me.txtLevelLBound2.TabIndex = 74
        Me.txtLevelLBound2.Tag = "2"
        Me.txtLevelLBound2.Text = "TextBox3"
        Me.Label32.Location = New System.Drawing.Point(271, 85)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(32, 16)
        Me.Label32.TabIndex = 75
        Me.Label32.Text = "范围"
        Me.txtLevelLBound3.Location = New System.Drawing.Point(478, 80)
        Me.txtLevelLBound3.Name = "txtLevelLBound3"
    End Sub
End Class
