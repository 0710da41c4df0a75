Imports SteelProject
Partial Public Class SectEditTypeB
    Inherits System.Windows.Forms.UserControl

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.ButSelHookLib = New System.Windows.Forms.Button
        Me.ButBrowse = New System.Windows.Forms.Button
        Me.ButCountHook = New System.Windows.Forms.Button
        Me.HookGroupBox = New System.Windows.Forms.GroupBox
        Me.HookVBar = New System.Windows.Forms.VScrollBar
        Me.Label15 = New System.Windows.Forms.Label
        Me.TBoxHookSteel1 = New System.Windows.Forms.TextBox
        Me.HK1NumTxt = New System.Windows.Forms.TextBox
        Me.GenShu1Lab = New System.Windows.Forms.Label
        Me.HkSteelControl1 = New SteelProject.SteelControl
        Me.HK2NumTxt = New System.Windows.Forms.TextBox
        Me.GenShu2Lab = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.TBoxHookSteel2 = New System.Windows.Forms.TextBox
        Me.HkSteelControl2 = New SteelProject.SteelControl
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.SectEditType = New CompEditControl.SectEditType
        Me.GBoxBrowse = New System.Windows.Forms.GroupBox
        Me.txtHKType1 = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtHKType12 = New System.Windows.Forms.TextBox
        Me.txtHKType11 = New System.Windows.Forms.TextBox
        Me.txtHKType10 = New System.Windows.Forms.TextBox
        Me.txtHKType9 = New System.Windows.Forms.TextBox
        Me.txtHKType8 = New System.Windows.Forms.TextBox
        Me.txtHKType7 = New System.Windows.Forms.TextBox
        Me.txtHKType6 = New System.Windows.Forms.TextBox
        Me.txtHKType5 = New System.Windows.Forms.TextBox
        Me.txtHKType4 = New System.Windows.Forms.TextBox
        Me.txtHKType3 = New System.Windows.Forms.TextBox
        Me.txtHKType2 = New System.Windows.Forms.TextBox
        Me.HK1NumTxt5 = New System.Windows.Forms.TextBox
        Me.HK1NumTxt12 = New System.Windows.Forms.TextBox
        Me.GenShu1Lab12 = New System.Windows.Forms.Label
        Me.HK1NumTxt11 = New System.Windows.Forms.TextBox
        Me.GenShu1Lab11 = New System.Windows.Forms.Label
        Me.HK1NumTxt10 = New System.Windows.Forms.TextBox
        Me.GenShu1Lab10 = New System.Windows.Forms.Label
        Me.HK1NumTxt9 = New System.Windows.Forms.TextBox
        Me.GenShu1Lab9 = New System.Windows.Forms.Label
        Me.HK1NumTxt8 = New System.Windows.Forms.TextBox
        Me.GenShu1Lab8 = New System.Windows.Forms.Label
        Me.HK1NumTxt7 = New System.Windows.Forms.TextBox
        Me.GenShu1Lab7 = New System.Windows.Forms.Label
        Me.HK1NumTxt6 = New System.Windows.Forms.TextBox
        Me.GenShu1Lab6 = New System.Windows.Forms.Label
        Me.GenShu1Lab5 = New System.Windows.Forms.Label
        Me.HK1NumTxt4 = New System.Windows.Forms.TextBox
        Me.GenShu1Lab4 = New System.Windows.Forms.Label
        Me.HK1NumTxt3 = New System.Windows.Forms.TextBox
        Me.GenShu1Lab3 = New System.Windows.Forms.Label
        Me.HK1NumTxt2 = New System.Windows.Forms.TextBox
        Me.GenShu1Lab2 = New System.Windows.Forms.Label
        Me.HK1NumTxt1 = New System.Windows.Forms.TextBox
        Me.GenShu1Lab1 = New System.Windows.Forms.Label
        Me.SteelControl12 = New SteelProject.SteelControl
        Me.SteelControl11 = New SteelProject.SteelControl
        Me.SteelControl10 = New SteelProject.SteelControl
        Me.SteelControl9 = New SteelProject.SteelControl
        Me.SteelControl8 = New SteelProject.SteelControl
        Me.SteelControl7 = New SteelProject.SteelControl
        Me.SteelControl6 = New SteelProject.SteelControl
        Me.SteelControl4 = New SteelProject.SteelControl
        Me.SteelControl3 = New SteelProject.SteelControl
        Me.SteelControl2 = New SteelProject.SteelControl
        Me.SteelControl5 = New SteelProject.SteelControl
        Me.SteelControl1 = New SteelProject.SteelControl
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.HookGroupBox.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.GBoxBrowse.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButSelHookLib
        '
        Me.ButSelHookLib.BackColor = System.Drawing.SystemColors.GrayText
        Me.ButSelHookLib.Location = New System.Drawing.Point(0, 6)
        Me.ButSelHookLib.Name = "ButSelHookLib"
        Me.ButSelHookLib.Size = New System.Drawing.Size(24, 74)
        Me.ButSelHookLib.TabIndex = 66
        Me.ButSelHookLib.Text = "截面选择"
        '
        'ButBrowse
        '
        Me.ButBrowse.BackColor = System.Drawing.SystemColors.GrayText
        Me.ButBrowse.Location = New System.Drawing.Point(0, 152)
        Me.ButBrowse.Name = "ButBrowse"
        Me.ButBrowse.Size = New System.Drawing.Size(24, 72)
        Me.ButBrowse.TabIndex = 65
        Me.ButBrowse.Text = "浏览"
        '
        'ButCountHook
        '
        Me.ButCountHook.BackColor = System.Drawing.SystemColors.GrayText
        Me.ButCountHook.Location = New System.Drawing.Point(0, 80)
        Me.ButCountHook.Name = "ButCountHook"
        Me.ButCountHook.Size = New System.Drawing.Size(24, 72)
        Me.ButCountHook.TabIndex = 64
        Me.ButCountHook.Text = "计算"
        '
        'HookGroupBox
        '
        Me.HookGroupBox.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.HookGroupBox.Controls.Add(Me.HookVBar)
        Me.HookGroupBox.Controls.Add(Me.Label15)
        Me.HookGroupBox.Controls.Add(Me.TBoxHookSteel1)
        Me.HookGroupBox.Controls.Add(Me.HK1NumTxt)
        Me.HookGroupBox.Controls.Add(Me.GenShu1Lab)
        Me.HookGroupBox.Controls.Add(Me.HkSteelControl1)
        Me.HookGroupBox.Controls.Add(Me.HK2NumTxt)
        Me.HookGroupBox.Controls.Add(Me.GenShu2Lab)
        Me.HookGroupBox.Controls.Add(Me.Label9)
        Me.HookGroupBox.Controls.Add(Me.TBoxHookSteel2)
        Me.HookGroupBox.Controls.Add(Me.HkSteelControl2)
        Me.HookGroupBox.Dock = System.Windows.Forms.DockStyle.Left
        Me.HookGroupBox.ForeColor = System.Drawing.Color.Aqua
        Me.HookGroupBox.Location = New System.Drawing.Point(0, 0)
        Me.HookGroupBox.Name = "HookGroupBox"
        Me.HookGroupBox.Size = New System.Drawing.Size(158, 224)
        Me.HookGroupBox.TabIndex = 67
        Me.HookGroupBox.TabStop = False
        Me.HookGroupBox.Text = "设置箍筋"
        '
        'HookVBar
        '
        Me.HookVBar.Location = New System.Drawing.Point(148, 8)
        Me.HookVBar.Minimum = 1
        Me.HookVBar.Name = "HookVBar"
        Me.HookVBar.Size = New System.Drawing.Size(8, 216)
        Me.HookVBar.TabIndex = 3
        Me.HookVBar.Value = 1
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(6, 98)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(56, 16)
        Me.Label15.TabIndex = 25
        Me.Label15.Text = "箍筋类型"
        '
        'TBoxHookSteel1
        '
        Me.TBoxHookSteel1.Location = New System.Drawing.Point(63, 93)
        Me.TBoxHookSteel1.Name = "TBoxHookSteel1"
        Me.TBoxHookSteel1.Size = New System.Drawing.Size(82, 21)
        Me.TBoxHookSteel1.TabIndex = 26
        Me.TBoxHookSteel1.Text = ""
        '
        'HK1NumTxt
        '
        Me.HK1NumTxt.BackColor = System.Drawing.SystemColors.MenuText
        Me.HK1NumTxt.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.HK1NumTxt.ForeColor = System.Drawing.Color.Red
        Me.HK1NumTxt.Location = New System.Drawing.Point(51, 78)
        Me.HK1NumTxt.Name = "HK1NumTxt"
        Me.HK1NumTxt.Size = New System.Drawing.Size(88, 14)
        Me.HK1NumTxt.TabIndex = 23
        Me.HK1NumTxt.Text = ""
        '
        'GenShu1Lab
        '
        Me.GenShu1Lab.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GenShu1Lab.BackColor = System.Drawing.Color.Black
        Me.GenShu1Lab.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GenShu1Lab.Location = New System.Drawing.Point(4, 79)
        Me.GenShu1Lab.Name = "GenShu1Lab"
        Me.GenShu1Lab.Size = New System.Drawing.Size(60, 14)
        Me.GenShu1Lab.TabIndex = 15
        Me.GenShu1Lab.Text = "根数 ="
        '
        'HkSteelControl1
        '
        Me.HkSteelControl1.Location = New System.Drawing.Point(4, 14)
        Me.HkSteelControl1.Name = "HkSteelControl1"
        Me.HkSteelControl1.Size = New System.Drawing.Size(142, 78)
        Me.HkSteelControl1.TabIndex = 14
        '
        'HK2NumTxt
        '
        Me.HK2NumTxt.BackColor = System.Drawing.SystemColors.MenuText
        Me.HK2NumTxt.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.HK2NumTxt.ForeColor = System.Drawing.Color.Red
        Me.HK2NumTxt.Location = New System.Drawing.Point(49, 182)
        Me.HK2NumTxt.Name = "HK2NumTxt"
        Me.HK2NumTxt.Size = New System.Drawing.Size(106, 14)
        Me.HK2NumTxt.TabIndex = 24
        Me.HK2NumTxt.Text = ""
        '
        'GenShu2Lab
        '
        Me.GenShu2Lab.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GenShu2Lab.BackColor = System.Drawing.Color.Black
        Me.GenShu2Lab.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GenShu2Lab.Location = New System.Drawing.Point(4, 183)
        Me.GenShu2Lab.Name = "GenShu2Lab"
        Me.GenShu2Lab.Size = New System.Drawing.Size(68, 14)
        Me.GenShu2Lab.TabIndex = 11
        Me.GenShu2Lab.Text = "根数 ="
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(6, 204)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(56, 16)
        Me.Label9.TabIndex = 6
        Me.Label9.Text = "箍筋类型"
        '
        'TBoxHookSteel2
        '
        Me.TBoxHookSteel2.Location = New System.Drawing.Point(64, 197)
        Me.TBoxHookSteel2.Name = "TBoxHookSteel2"
        Me.TBoxHookSteel2.Size = New System.Drawing.Size(82, 21)
        Me.TBoxHookSteel2.TabIndex = 21
        Me.TBoxHookSteel2.Text = ""
        '
        'HkSteelControl2
        '
        Me.HkSteelControl2.Location = New System.Drawing.Point(4, 117)
        Me.HkSteelControl2.Name = "HkSteelControl2"
        Me.HkSteelControl2.Size = New System.Drawing.Size(144, 74)
        Me.HkSteelControl2.TabIndex = 13
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.ButSelHookLib)
        Me.Panel2.Controls.Add(Me.ButBrowse)
        Me.Panel2.Controls.Add(Me.ButCountHook)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel2.Location = New System.Drawing.Point(432, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(24, 224)
        Me.Panel2.TabIndex = 69
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.Panel3.Controls.Add(Me.SectEditType)
        Me.Panel3.Controls.Add(Me.Panel2)
        Me.Panel3.Controls.Add(Me.HookGroupBox)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(456, 224)
        Me.Panel3.TabIndex = 70
        '
        'SectEditType
        '
        Me.SectEditType.BackColor = System.Drawing.SystemColors.Control
        Me.SectEditType.Location = New System.Drawing.Point(160, 8)
        Me.SectEditType.Name = "SectEditType"
        Me.SectEditType.Size = New System.Drawing.Size(272, 216)
        Me.SectEditType.TabIndex = 70
        '
        'GBoxBrowse
        '
        Me.GBoxBrowse.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.GBoxBrowse.Controls.Add(Me.txtHKType1)
        Me.GBoxBrowse.Controls.Add(Me.Label1)
        Me.GBoxBrowse.Controls.Add(Me.txtHKType12)
        Me.GBoxBrowse.Controls.Add(Me.txtHKType11)
        Me.GBoxBrowse.Controls.Add(Me.txtHKType10)
        Me.GBoxBrowse.Controls.Add(Me.txtHKType9)
        Me.GBoxBrowse.Controls.Add(Me.txtHKType8)
        Me.GBoxBrowse.Controls.Add(Me.txtHKType7)
        Me.GBoxBrowse.Controls.Add(Me.txtHKType6)
        Me.GBoxBrowse.Controls.Add(Me.txtHKType5)
        Me.GBoxBrowse.Controls.Add(Me.txtHKType4)
        Me.GBoxBrowse.Controls.Add(Me.txtHKType3)
        Me.GBoxBrowse.Controls.Add(Me.txtHKType2)
        Me.GBoxBrowse.Controls.Add(Me.HK1NumTxt5)
        Me.GBoxBrowse.Controls.Add(Me.HK1NumTxt12)
        Me.GBoxBrowse.Controls.Add(Me.GenShu1Lab12)
        Me.GBoxBrowse.Controls.Add(Me.HK1NumTxt11)
        Me.GBoxBrowse.Controls.Add(Me.GenShu1Lab11)
        Me.GBoxBrowse.Controls.Add(Me.HK1NumTxt10)
        Me.GBoxBrowse.Controls.Add(Me.GenShu1Lab10)
        Me.GBoxBrowse.Controls.Add(Me.HK1NumTxt9)
        Me.GBoxBrowse.Controls.Add(Me.GenShu1Lab9)
        Me.GBoxBrowse.Controls.Add(Me.HK1NumTxt8)
        Me.GBoxBrowse.Controls.Add(Me.GenShu1Lab8)
        Me.GBoxBrowse.Controls.Add(Me.HK1NumTxt7)
        Me.GBoxBrowse.Controls.Add(Me.GenShu1Lab7)
        Me.GBoxBrowse.Controls.Add(Me.HK1NumTxt6)
        Me.GBoxBrowse.Controls.Add(Me.GenShu1Lab6)
        Me.GBoxBrowse.Controls.Add(Me.GenShu1Lab5)
        Me.GBoxBrowse.Controls.Add(Me.HK1NumTxt4)
        Me.GBoxBrowse.Controls.Add(Me.GenShu1Lab4)
        Me.GBoxBrowse.Controls.Add(Me.HK1NumTxt3)
        Me.GBoxBrowse.Controls.Add(Me.GenShu1Lab3)
        Me.GBoxBrowse.Controls.Add(Me.HK1NumTxt2)
        Me.GBoxBrowse.Controls.Add(Me.GenShu1Lab2)
        Me.GBoxBrowse.Controls.Add(Me.HK1NumTxt1)
        Me.GBoxBrowse.Controls.Add(Me.GenShu1Lab1)
        Me.GBoxBrowse.Controls.Add(Me.SteelControl12)
        Me.GBoxBrowse.Controls.Add(Me.SteelControl11)
        Me.GBoxBrowse.Controls.Add(Me.SteelControl10)
        Me.GBoxBrowse.Controls.Add(Me.SteelControl9)
        Me.GBoxBrowse.Controls.Add(Me.SteelControl8)
        Me.GBoxBrowse.Controls.Add(Me.SteelControl7)
        Me.GBoxBrowse.Controls.Add(Me.SteelControl6)
        Me.GBoxBrowse.Controls.Add(Me.SteelControl4)
        Me.GBoxBrowse.Controls.Add(Me.SteelControl3)
        Me.GBoxBrowse.Controls.Add(Me.SteelControl2)
        Me.GBoxBrowse.Controls.Add(Me.SteelControl5)
        Me.GBoxBrowse.Controls.Add(Me.SteelControl1)
        Me.GBoxBrowse.Controls.Add(Me.Label3)
        Me.GBoxBrowse.Controls.Add(Me.Label2)
        Me.GBoxBrowse.Controls.Add(Me.Label7)
        Me.GBoxBrowse.Controls.Add(Me.Label6)
        Me.GBoxBrowse.Controls.Add(Me.Label5)
        Me.GBoxBrowse.Controls.Add(Me.Label10)
        Me.GBoxBrowse.Controls.Add(Me.Label11)
        Me.GBoxBrowse.Controls.Add(Me.Label13)
        Me.GBoxBrowse.Controls.Add(Me.Label14)
        Me.GBoxBrowse.Controls.Add(Me.Label17)
        Me.GBoxBrowse.Controls.Add(Me.Label18)
        Me.GBoxBrowse.Location = New System.Drawing.Point(0, 224)
        Me.GBoxBrowse.Name = "GBoxBrowse"
        Me.GBoxBrowse.Size = New System.Drawing.Size(456, 360)
        Me.GBoxBrowse.TabIndex = 71
        Me.GBoxBrowse.TabStop = False
        Me.GBoxBrowse.Visible = False
        '
        'txtHKType1
        '
        Me.txtHKType1.Location = New System.Drawing.Point(60, 72)
        Me.txtHKType1.Name = "txtHKType1"
        Me.txtHKType1.Size = New System.Drawing.Size(92, 21)
        Me.txtHKType1.TabIndex = 46
        Me.txtHKType1.Tag = "1"
        Me.txtHKType1.Text = ""
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.Color.Aqua
        Me.Label1.Location = New System.Drawing.Point(6, 77)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 16)
        Me.Label1.TabIndex = 62
        Me.Label1.Text = "箍筋类型"
        '
        'txtHKType12
        '
        Me.txtHKType12.Location = New System.Drawing.Point(358, 336)
        Me.txtHKType12.Name = "txtHKType12"
        Me.txtHKType12.Size = New System.Drawing.Size(92, 21)
        Me.txtHKType12.TabIndex = 57
        Me.txtHKType12.Tag = "12"
        Me.txtHKType12.Text = ""
        '
        'txtHKType11
        '
        Me.txtHKType11.Location = New System.Drawing.Point(209, 336)
        Me.txtHKType11.Name = "txtHKType11"
        Me.txtHKType11.Size = New System.Drawing.Size(92, 21)
        Me.txtHKType11.TabIndex = 56
        Me.txtHKType11.Tag = "11"
        Me.txtHKType11.Text = ""
        '
        'txtHKType10
        '
        Me.txtHKType10.Location = New System.Drawing.Point(60, 336)
        Me.txtHKType10.Name = "txtHKType10"
        Me.txtHKType10.Size = New System.Drawing.Size(92, 21)
        Me.txtHKType10.TabIndex = 55
        Me.txtHKType10.Tag = "10"
        Me.txtHKType10.Text = ""
        '
        'txtHKType9
        '
        Me.txtHKType9.Location = New System.Drawing.Point(358, 248)
        Me.txtHKType9.Name = "txtHKType9"
        Me.txtHKType9.Size = New System.Drawing.Size(92, 21)
        Me.txtHKType9.TabIndex = 54
        Me.txtHKType9.Tag = "9"
        Me.txtHKType9.Text = ""
        '
        'txtHKType8
        '
        Me.txtHKType8.Location = New System.Drawing.Point(209, 248)
        Me.txtHKType8.Name = "txtHKType8"
        Me.txtHKType8.Size = New System.Drawing.Size(92, 21)
        Me.txtHKType8.TabIndex = 53
        Me.txtHKType8.Tag = "8"
        Me.txtHKType8.Text = ""
        '
        'txtHKType7
        '
        Me.txtHKType7.Location = New System.Drawing.Point(60, 248)
        Me.txtHKType7.Name = "txtHKType7"
        Me.txtHKType7.Size = New System.Drawing.Size(92, 21)
        Me.txtHKType7.TabIndex = 52
        Me.txtHKType7.Tag = "7"
        Me.txtHKType7.Text = ""
        '
        'txtHKType6
        '
        Me.txtHKType6.Location = New System.Drawing.Point(358, 160)
        Me.txtHKType6.Name = "txtHKType6"
        Me.txtHKType6.Size = New System.Drawing.Size(92, 21)
        Me.txtHKType6.TabIndex = 51
        Me.txtHKType6.Tag = "6"
        Me.txtHKType6.Text = ""
        '
        'txtHKType5
        '
        Me.txtHKType5.Location = New System.Drawing.Point(209, 160)
        Me.txtHKType5.Name = "txtHKType5"
        Me.txtHKType5.Size = New System.Drawing.Size(92, 21)
        Me.txtHKType5.TabIndex = 50
        Me.txtHKType5.Tag = "5"
        Me.txtHKType5.Text = ""
        '
        'txtHKType4
        '
        Me.txtHKType4.Location = New System.Drawing.Point(60, 160)
        Me.txtHKType4.Name = "txtHKType4"
        Me.txtHKType4.Size = New System.Drawing.Size(92, 21)
        Me.txtHKType4.TabIndex = 49
        Me.txtHKType4.Tag = "4"
        Me.txtHKType4.Text = ""
        '
        'txtHKType3
        '
        Me.txtHKType3.Location = New System.Drawing.Point(358, 72)
        Me.txtHKType3.Name = "txtHKType3"
        Me.txtHKType3.Size = New System.Drawing.Size(92, 21)
        Me.txtHKType3.TabIndex = 48
        Me.txtHKType3.Tag = "3"
        Me.txtHKType3.Text = ""
        '
        'txtHKType2
        '
        Me.txtHKType2.Location = New System.Drawing.Point(209, 72)
        Me.txtHKType2.Name = "txtHKType2"
        Me.txtHKType2.Size = New System.Drawing.Size(92, 21)
        Me.txtHKType2.TabIndex = 47
        Me.txtHKType2.Tag = "2"
        Me.txtHKType2.Text = ""
        '
        'HK1NumTxt5
        '
        Me.HK1NumTxt5.BackColor = System.Drawing.SystemColors.MenuText
        Me.HK1NumTxt5.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.HK1NumTxt5.ForeColor = System.Drawing.Color.Red
        Me.HK1NumTxt5.Location = New System.Drawing.Point(198, 144)
        Me.HK1NumTxt5.Name = "HK1NumTxt5"
        Me.HK1NumTxt5.Size = New System.Drawing.Size(88, 14)
        Me.HK1NumTxt5.TabIndex = 5
        Me.HK1NumTxt5.Tag = "5"
        Me.HK1NumTxt5.Text = ""
        '
        'HK1NumTxt12
        '
        Me.HK1NumTxt12.BackColor = System.Drawing.SystemColors.MenuText
        Me.HK1NumTxt12.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.HK1NumTxt12.ForeColor = System.Drawing.Color.Red
        Me.HK1NumTxt12.Location = New System.Drawing.Point(348, 320)
        Me.HK1NumTxt12.Name = "HK1NumTxt12"
        Me.HK1NumTxt12.Size = New System.Drawing.Size(88, 14)
        Me.HK1NumTxt12.TabIndex = 37
        Me.HK1NumTxt12.Tag = "12"
        Me.HK1NumTxt12.Text = ""
        '
        'GenShu1Lab12
        '
        Me.GenShu1Lab12.BackColor = System.Drawing.Color.Black
        Me.GenShu1Lab12.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GenShu1Lab12.ForeColor = System.Drawing.Color.Aqua
        Me.GenShu1Lab12.Location = New System.Drawing.Point(306, 320)
        Me.GenShu1Lab12.Name = "GenShu1Lab12"
        Me.GenShu1Lab12.Size = New System.Drawing.Size(60, 14)
        Me.GenShu1Lab12.TabIndex = 36
        Me.GenShu1Lab12.Text = "根数 ="
        '
        'HK1NumTxt11
        '
        Me.HK1NumTxt11.BackColor = System.Drawing.SystemColors.MenuText
        Me.HK1NumTxt11.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.HK1NumTxt11.ForeColor = System.Drawing.Color.Red
        Me.HK1NumTxt11.Location = New System.Drawing.Point(198, 320)
        Me.HK1NumTxt11.Name = "HK1NumTxt11"
        Me.HK1NumTxt11.Size = New System.Drawing.Size(94, 14)
        Me.HK1NumTxt11.TabIndex = 35
        Me.HK1NumTxt11.Tag = "11"
        Me.HK1NumTxt11.Text = ""
        '
        'GenShu1Lab11
        '
        Me.GenShu1Lab11.BackColor = System.Drawing.Color.Black
        Me.GenShu1Lab11.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GenShu1Lab11.ForeColor = System.Drawing.Color.Aqua
        Me.GenShu1Lab11.Location = New System.Drawing.Point(154, 320)
        Me.GenShu1Lab11.Name = "GenShu1Lab11"
        Me.GenShu1Lab11.Size = New System.Drawing.Size(60, 14)
        Me.GenShu1Lab11.TabIndex = 34
        Me.GenShu1Lab11.Text = "根数 ="
        '
        'HK1NumTxt10
        '
        Me.HK1NumTxt10.BackColor = System.Drawing.SystemColors.MenuText
        Me.HK1NumTxt10.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.HK1NumTxt10.ForeColor = System.Drawing.Color.Red
        Me.HK1NumTxt10.Location = New System.Drawing.Point(48, 320)
        Me.HK1NumTxt10.Name = "HK1NumTxt10"
        Me.HK1NumTxt10.Size = New System.Drawing.Size(88, 14)
        Me.HK1NumTxt10.TabIndex = 33
        Me.HK1NumTxt10.Tag = "10"
        Me.HK1NumTxt10.Text = ""
        '
        'GenShu1Lab10
        '
        Me.GenShu1Lab10.BackColor = System.Drawing.Color.Black
        Me.GenShu1Lab10.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GenShu1Lab10.ForeColor = System.Drawing.Color.Aqua
        Me.GenShu1Lab10.Location = New System.Drawing.Point(6, 320)
        Me.GenShu1Lab10.Name = "GenShu1Lab10"
        Me.GenShu1Lab10.Size = New System.Drawing.Size(60, 14)
        Me.GenShu1Lab10.TabIndex = 32
        Me.GenShu1Lab10.Text = "根数 ="
        '
        'HK1NumTxt9
        '
        Me.HK1NumTxt9.BackColor = System.Drawing.SystemColors.MenuText
        Me.HK1NumTxt9.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.HK1NumTxt9.ForeColor = System.Drawing.Color.Red
        Me.HK1NumTxt9.Location = New System.Drawing.Point(348, 232)
        Me.HK1NumTxt9.Name = "HK1NumTxt9"
        Me.HK1NumTxt9.Size = New System.Drawing.Size(88, 14)
        Me.HK1NumTxt9.TabIndex = 31
        Me.HK1NumTxt9.Tag = "9"
        Me.HK1NumTxt9.Text = ""
        '
        'GenShu1Lab9
        '
        Me.GenShu1Lab9.BackColor = System.Drawing.Color.Black
        Me.GenShu1Lab9.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GenShu1Lab9.ForeColor = System.Drawing.Color.Aqua
        Me.GenShu1Lab9.Location = New System.Drawing.Point(306, 232)
        Me.GenShu1Lab9.Name = "GenShu1Lab9"
        Me.GenShu1Lab9.Size = New System.Drawing.Size(60, 14)
        Me.GenShu1Lab9.TabIndex = 30
        Me.GenShu1Lab9.Text = "根数 ="
        '
        'HK1NumTxt8
        '
        Me.HK1NumTxt8.BackColor = System.Drawing.SystemColors.MenuText
        Me.HK1NumTxt8.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.HK1NumTxt8.ForeColor = System.Drawing.Color.Red
        Me.HK1NumTxt8.Location = New System.Drawing.Point(198, 232)
        Me.HK1NumTxt8.Name = "HK1NumTxt8"
        Me.HK1NumTxt8.Size = New System.Drawing.Size(94, 14)
        Me.HK1NumTxt8.TabIndex = 29
        Me.HK1NumTxt8.Tag = "8"
        Me.HK1NumTxt8.Text = ""
        '
        'GenShu1Lab8
        '
        Me.GenShu1Lab8.BackColor = System.Drawing.Color.Black
        Me.GenShu1Lab8.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GenShu1Lab8.ForeColor = System.Drawing.Color.Aqua
        Me.GenShu1Lab8.Location = New System.Drawing.Point(156, 232)
        Me.GenShu1Lab8.Name = "GenShu1Lab8"
        Me.GenShu1Lab8.Size = New System.Drawing.Size(60, 14)
        Me.GenShu1Lab8.TabIndex = 28
        Me.GenShu1Lab8.Text = "根数 ="
        '
        'HK1NumTxt7
        '
        Me.HK1NumTxt7.BackColor = System.Drawing.SystemColors.MenuText
        Me.HK1NumTxt7.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.HK1NumTxt7.ForeColor = System.Drawing.Color.Red
        Me.HK1NumTxt7.Location = New System.Drawing.Point(48, 232)
        Me.HK1NumTxt7.Name = "HK1NumTxt7"
        Me.HK1NumTxt7.Size = New System.Drawing.Size(94, 14)
        Me.HK1NumTxt7.TabIndex = 27
        Me.HK1NumTxt7.Tag = "7"
        Me.HK1NumTxt7.Text = ""
        '
        'GenShu1Lab7
        '
        Me.GenShu1Lab7.BackColor = System.Drawing.Color.Black
        Me.GenShu1Lab7.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GenShu1Lab7.ForeColor = System.Drawing.Color.Aqua
        Me.GenShu1Lab7.Location = New System.Drawing.Point(6, 232)
        Me.GenShu1Lab7.Name = "GenShu1Lab7"
        Me.GenShu1Lab7.Size = New System.Drawing.Size(60, 14)
        Me.GenShu1Lab7.TabIndex = 26
        Me.GenShu1Lab7.Text = "根数 ="
        '
        'HK1NumTxt6
        '
        Me.HK1NumTxt6.BackColor = System.Drawing.SystemColors.MenuText
        Me.HK1NumTxt6.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.HK1NumTxt6.ForeColor = System.Drawing.Color.Red
        Me.HK1NumTxt6.Location = New System.Drawing.Point(348, 144)
        Me.HK1NumTxt6.Name = "HK1NumTxt6"
        Me.HK1NumTxt6.Size = New System.Drawing.Size(94, 14)
        Me.HK1NumTxt6.TabIndex = 25
        Me.HK1NumTxt6.Tag = "6"
        Me.HK1NumTxt6.Text = ""
        '
        'GenShu1Lab6
        '
        Me.GenShu1Lab6.BackColor = System.Drawing.Color.Black
        Me.GenShu1Lab6.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GenShu1Lab6.ForeColor = System.Drawing.Color.Aqua
        Me.GenShu1Lab6.Location = New System.Drawing.Point(306, 144)
        Me.GenShu1Lab6.Name = "GenShu1Lab6"
        Me.GenShu1Lab6.Size = New System.Drawing.Size(60, 14)
        Me.GenShu1Lab6.TabIndex = 24
        Me.GenShu1Lab6.Text = "根数 ="
        '
        'GenShu1Lab5
        '
        Me.GenShu1Lab5.BackColor = System.Drawing.Color.Black
        Me.GenShu1Lab5.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GenShu1Lab5.ForeColor = System.Drawing.Color.Aqua
        Me.GenShu1Lab5.Location = New System.Drawing.Point(156, 144)
        Me.GenShu1Lab5.Name = "GenShu1Lab5"
        Me.GenShu1Lab5.Size = New System.Drawing.Size(60, 14)
        Me.GenShu1Lab5.TabIndex = 4
        Me.GenShu1Lab5.Text = "根数 ="
        '
        'HK1NumTxt4
        '
        Me.HK1NumTxt4.BackColor = System.Drawing.SystemColors.MenuText
        Me.HK1NumTxt4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.HK1NumTxt4.ForeColor = System.Drawing.Color.Red
        Me.HK1NumTxt4.Location = New System.Drawing.Point(48, 144)
        Me.HK1NumTxt4.Name = "HK1NumTxt4"
        Me.HK1NumTxt4.Size = New System.Drawing.Size(94, 14)
        Me.HK1NumTxt4.TabIndex = 23
        Me.HK1NumTxt4.Tag = "4"
        Me.HK1NumTxt4.Text = ""
        '
        'GenShu1Lab4
        '
        Me.GenShu1Lab4.BackColor = System.Drawing.Color.Black
        Me.GenShu1Lab4.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GenShu1Lab4.ForeColor = System.Drawing.Color.Aqua
        Me.GenShu1Lab4.Location = New System.Drawing.Point(6, 144)
        Me.GenShu1Lab4.Name = "GenShu1Lab4"
        Me.GenShu1Lab4.Size = New System.Drawing.Size(60, 14)
        Me.GenShu1Lab4.TabIndex = 22
        Me.GenShu1Lab4.Text = "根数 ="
        '
        'HK1NumTxt3
        '
        Me.HK1NumTxt3.BackColor = System.Drawing.SystemColors.MenuText
        Me.HK1NumTxt3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.HK1NumTxt3.ForeColor = System.Drawing.Color.Red
        Me.HK1NumTxt3.Location = New System.Drawing.Point(348, 56)
        Me.HK1NumTxt3.Name = "HK1NumTxt3"
        Me.HK1NumTxt3.Size = New System.Drawing.Size(88, 14)
        Me.HK1NumTxt3.TabIndex = 21
        Me.HK1NumTxt3.Tag = "3"
        Me.HK1NumTxt3.Text = ""
        '
        'GenShu1Lab3
        '
        Me.GenShu1Lab3.BackColor = System.Drawing.Color.Black
        Me.GenShu1Lab3.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GenShu1Lab3.ForeColor = System.Drawing.Color.Aqua
        Me.GenShu1Lab3.Location = New System.Drawing.Point(306, 56)
        Me.GenShu1Lab3.Name = "GenShu1Lab3"
        Me.GenShu1Lab3.Size = New System.Drawing.Size(56, 14)
        Me.GenShu1Lab3.TabIndex = 20
        Me.GenShu1Lab3.Text = "根数 ="
        '
        'HK1NumTxt2
        '
        Me.HK1NumTxt2.BackColor = System.Drawing.SystemColors.MenuText
        Me.HK1NumTxt2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.HK1NumTxt2.ForeColor = System.Drawing.Color.Red
        Me.HK1NumTxt2.Location = New System.Drawing.Point(198, 56)
        Me.HK1NumTxt2.Name = "HK1NumTxt2"
        Me.HK1NumTxt2.Size = New System.Drawing.Size(96, 14)
        Me.HK1NumTxt2.TabIndex = 19
        Me.HK1NumTxt2.Tag = "2"
        Me.HK1NumTxt2.Text = ""
        '
        'GenShu1Lab2
        '
        Me.GenShu1Lab2.BackColor = System.Drawing.Color.Black
        Me.GenShu1Lab2.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GenShu1Lab2.ForeColor = System.Drawing.Color.Aqua
        Me.GenShu1Lab2.Location = New System.Drawing.Point(156, 56)
        Me.GenShu1Lab2.Name = "GenShu1Lab2"
        Me.GenShu1Lab2.Size = New System.Drawing.Size(64, 14)
        Me.GenShu1Lab2.TabIndex = 18
        Me.GenShu1Lab2.Text = "根数 ="
        '
        'HK1NumTxt1
        '
        Me.HK1NumTxt1.BackColor = System.Drawing.SystemColors.MenuText
        Me.HK1NumTxt1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.HK1NumTxt1.ForeColor = System.Drawing.Color.Red
        Me.HK1NumTxt1.Location = New System.Drawing.Point(48, 56)
        Me.HK1NumTxt1.Name = "HK1NumTxt1"
        Me.HK1NumTxt1.Size = New System.Drawing.Size(88, 14)
        Me.HK1NumTxt1.TabIndex = 17
        Me.HK1NumTxt1.Tag = "1"
        Me.HK1NumTxt1.Text = ""
        '
        'GenShu1Lab1
        '
        Me.GenShu1Lab1.BackColor = System.Drawing.Color.Black
        Me.GenShu1Lab1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GenShu1Lab1.ForeColor = System.Drawing.Color.Aqua
        Me.GenShu1Lab1.Location = New System.Drawing.Point(6, 56)
        Me.GenShu1Lab1.Name = "GenShu1Lab1"
        Me.GenShu1Lab1.Size = New System.Drawing.Size(60, 14)
        Me.GenShu1Lab1.TabIndex = 16
        Me.GenShu1Lab1.Text = "根数 ="
        '
        'SteelControl12
        '
        Me.SteelControl12.Location = New System.Drawing.Point(303, 272)
        Me.SteelControl12.Name = "SteelControl12"
        Me.SteelControl12.Size = New System.Drawing.Size(148, 63)
        Me.SteelControl12.TabIndex = 11
        Me.SteelControl12.Tag = "12"
        '
        'SteelControl11
        '
        Me.SteelControl11.Location = New System.Drawing.Point(154, 272)
        Me.SteelControl11.Name = "SteelControl11"
        Me.SteelControl11.Size = New System.Drawing.Size(148, 63)
        Me.SteelControl11.TabIndex = 10
        Me.SteelControl11.Tag = "11"
        '
        'SteelControl10
        '
        Me.SteelControl10.Location = New System.Drawing.Point(5, 272)
        Me.SteelControl10.Name = "SteelControl10"
        Me.SteelControl10.Size = New System.Drawing.Size(148, 63)
        Me.SteelControl10.TabIndex = 9
        Me.SteelControl10.Tag = "10"
        '
        'SteelControl9
        '
        Me.SteelControl9.Location = New System.Drawing.Point(303, 184)
        Me.SteelControl9.Name = "SteelControl9"
        Me.SteelControl9.Size = New System.Drawing.Size(148, 63)
        Me.SteelControl9.TabIndex = 8
        Me.SteelControl9.Tag = "9"
        '
        'SteelControl8
        '
        Me.SteelControl8.Location = New System.Drawing.Point(154, 184)
        Me.SteelControl8.Name = "SteelControl8"
        Me.SteelControl8.Size = New System.Drawing.Size(148, 63)
        Me.SteelControl8.TabIndex = 7
        Me.SteelControl8.Tag = "8"
        '
        'SteelControl7
        '
        Me.SteelControl7.Location = New System.Drawing.Point(5, 184)
        Me.SteelControl7.Name = "SteelControl7"
        Me.SteelControl7.Size = New System.Drawing.Size(148, 63)
        Me.SteelControl7.TabIndex = 6
        Me.SteelControl7.Tag = "7"
        '
        'SteelControl6
        '
        Me.SteelControl6.Location = New System.Drawing.Point(303, 96)
        Me.SteelControl6.Name = "SteelControl6"
        Me.SteelControl6.Size = New System.Drawing.Size(148, 63)
        Me.SteelControl6.TabIndex = 5
        Me.SteelControl6.Tag = "6"
        '
        'SteelControl4
        '
        Me.SteelControl4.Location = New System.Drawing.Point(5, 96)
        Me.SteelControl4.Name = "SteelControl4"
        Me.SteelControl4.Size = New System.Drawing.Size(148, 63)
        Me.SteelControl4.TabIndex = 3
        Me.SteelControl4.Tag = "4"
        '
        'SteelControl3
        '
        Me.SteelControl3.Location = New System.Drawing.Point(303, 8)
        Me.SteelControl3.Name = "SteelControl3"
        Me.SteelControl3.Size = New System.Drawing.Size(148, 63)
        Me.SteelControl3.TabIndex = 2
        Me.SteelControl3.Tag = "3"
        '
        'SteelControl2
        '
        Me.SteelControl2.Location = New System.Drawing.Point(154, 8)
        Me.SteelControl2.Name = "SteelControl2"
        Me.SteelControl2.Size = New System.Drawing.Size(148, 63)
        Me.SteelControl2.TabIndex = 1
        Me.SteelControl2.Tag = "2"
        '
        'SteelControl5
        '
        Me.SteelControl5.Location = New System.Drawing.Point(154, 96)
        Me.SteelControl5.Name = "SteelControl5"
        Me.SteelControl5.Size = New System.Drawing.Size(148, 63)
        Me.SteelControl5.TabIndex = 4
        Me.SteelControl5.Tag = "5"
        '
        'SteelControl1
        '
        Me.SteelControl1.Location = New System.Drawing.Point(5, 8)
        Me.SteelControl1.Name = "SteelControl1"
        Me.SteelControl1.Size = New System.Drawing.Size(148, 63)
        Me.SteelControl1.TabIndex = 0
        Me.SteelControl1.Tag = "1"
        '
        'Label3
        '
        Me.Label3.ForeColor = System.Drawing.Color.Aqua
        Me.Label3.Location = New System.Drawing.Point(307, 254)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 16)
        Me.Label3.TabIndex = 64
        Me.Label3.Text = "箍筋类型"
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.Color.Aqua
        Me.Label2.Location = New System.Drawing.Point(155, 165)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 16)
        Me.Label2.TabIndex = 63
        Me.Label2.Text = "箍筋类型"
        '
        'Label7
        '
        Me.Label7.ForeColor = System.Drawing.Color.Aqua
        Me.Label7.Location = New System.Drawing.Point(6, 340)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(56, 16)
        Me.Label7.TabIndex = 68
        Me.Label7.Text = "箍筋类型"
        '
        'Label6
        '
        Me.Label6.ForeColor = System.Drawing.Color.Aqua
        Me.Label6.Location = New System.Drawing.Point(307, 166)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(56, 16)
        Me.Label6.TabIndex = 67
        Me.Label6.Text = "箍筋类型"
        '
        'Label5
        '
        Me.Label5.ForeColor = System.Drawing.Color.Aqua
        Me.Label5.Location = New System.Drawing.Point(155, 77)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 16)
        Me.Label5.TabIndex = 66
        Me.Label5.Text = "箍筋类型"
        '
        'Label10
        '
        Me.Label10.ForeColor = System.Drawing.Color.Aqua
        Me.Label10.Location = New System.Drawing.Point(305, 77)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(56, 16)
        Me.Label10.TabIndex = 70
        Me.Label10.Text = "箍筋类型"
        '
        'Label11
        '
        Me.Label11.ForeColor = System.Drawing.Color.Aqua
        Me.Label11.Location = New System.Drawing.Point(154, 341)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(56, 16)
        Me.Label11.TabIndex = 72
        Me.Label11.Text = "箍筋类型"
        '
        'Label13
        '
        Me.Label13.ForeColor = System.Drawing.Color.Aqua
        Me.Label13.Location = New System.Drawing.Point(6, 252)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(56, 16)
        Me.Label13.TabIndex = 71
        Me.Label13.Text = "箍筋类型"
        '
        'Label14
        '
        Me.Label14.ForeColor = System.Drawing.Color.Aqua
        Me.Label14.Location = New System.Drawing.Point(307, 341)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(56, 16)
        Me.Label14.TabIndex = 65
        Me.Label14.Text = "箍筋类型"
        '
        'Label17
        '
        Me.Label17.ForeColor = System.Drawing.Color.Aqua
        Me.Label17.Location = New System.Drawing.Point(154, 253)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(56, 16)
        Me.Label17.TabIndex = 64
        Me.Label17.Text = "箍筋类型"
        '
        'Label18
        '
        Me.Label18.ForeColor = System.Drawing.Color.Aqua
        Me.Label18.Location = New System.Drawing.Point(6, 165)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(56, 16)
        Me.Label18.TabIndex = 63
        Me.Label18.Text = "箍筋类型"
        '
        'SectEditTypeB
        '
        Me.Controls.Add(Me.GBoxBrowse)
        Me.Controls.Add(Me.Panel3)
        Me.Name = "SectEditTypeB"
        Me.Size = New System.Drawing.Size(456, 584)
        Me.HookGroupBox.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.GBoxBrowse.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ButSelHookLib As System.Windows.Forms.Button
    Friend WithEvents ButBrowse As System.Windows.Forms.Button
    Friend WithEvents ButCountHook As System.Windows.Forms.Button
    Friend WithEvents HookGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents HookVBar As System.Windows.Forms.VScrollBar
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents TBoxHookSteel1 As System.Windows.Forms.TextBox
    Friend WithEvents HK1NumTxt As System.Windows.Forms.TextBox
    Friend WithEvents GenShu1Lab As System.Windows.Forms.Label
    Friend WithEvents HkSteelControl1 As SteelProject.SteelControl
    Friend WithEvents HK2NumTxt As System.Windows.Forms.TextBox
    Friend WithEvents GenShu2Lab As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TBoxHookSteel2 As System.Windows.Forms.TextBox
    Friend WithEvents HkSteelControl2 As SteelProject.SteelControl
    Friend WithEvents Panel2 As System.Windows.Forms.Panel

    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents GBoxBrowse As System.Windows.Forms.GroupBox
    Friend WithEvents txtHKType1 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtHKType12 As System.Windows.Forms.TextBox
    Friend WithEvents txtHKType11 As System.Windows.Forms.TextBox
    Friend WithEvents txtHKType10 As System.Windows.Forms.TextBox
    Friend WithEvents txtHKType9 As System.Windows.Forms.TextBox
    Friend WithEvents txtHKType8 As System.Windows.Forms.TextBox
    Friend WithEvents txtHKType7 As System.Windows.Forms.TextBox
    Friend WithEvents txtHKType6 As System.Windows.Forms.TextBox
    Friend WithEvents txtHKType5 As System.Windows.Forms.TextBox
    Friend WithEvents txtHKType4 As System.Windows.Forms.TextBox
    Friend WithEvents txtHKType3 As System.Windows.Forms.TextBox
    Friend WithEvents txtHKType2 As System.Windows.Forms.TextBox
    Friend WithEvents HK1NumTxt5 As System.Windows.Forms.TextBox
    Friend WithEvents HK1NumTxt12 As System.Windows.Forms.TextBox
    Friend WithEvents GenShu1Lab12 As System.Windows.Forms.Label
    Friend WithEvents HK1NumTxt11 As System.Windows.Forms.TextBox
    Friend WithEvents GenShu1Lab11 As System.Windows.Forms.Label
    Friend WithEvents HK1NumTxt10 As System.Windows.Forms.TextBox
    Friend WithEvents GenShu1Lab10 As System.Windows.Forms.Label
    Friend WithEvents HK1NumTxt9 As System.Windows.Forms.TextBox
    Friend WithEvents GenShu1Lab9 As System.Windows.Forms.Label
    Friend WithEvents HK1NumTxt8 As System.Windows.Forms.TextBox
    Friend WithEvents GenShu1Lab8 As System.Windows.Forms.Label
    Friend WithEvents HK1NumTxt7 As System.Windows.Forms.TextBox
    Friend WithEvents GenShu1Lab7 As System.Windows.Forms.Label
    Friend WithEvents HK1NumTxt6 As System.Windows.Forms.TextBox
    Friend WithEvents GenShu1Lab6 As System.Windows.Forms.Label
    Friend WithEvents GenShu1Lab5 As System.Windows.Forms.Label
    Friend WithEvents HK1NumTxt4 As System.Windows.Forms.TextBox
    Friend WithEvents GenShu1Lab4 As System.Windows.Forms.Label
    Friend WithEvents HK1NumTxt3 As System.Windows.Forms.TextBox
    Friend WithEvents GenShu1Lab3 As System.Windows.Forms.Label
    Friend WithEvents HK1NumTxt2 As System.Windows.Forms.TextBox
    Friend WithEvents GenShu1Lab2 As System.Windows.Forms.Label
    Friend WithEvents HK1NumTxt1 As System.Windows.Forms.TextBox
    Friend WithEvents GenShu1Lab1 As System.Windows.Forms.Label
    Friend WithEvents SteelControl12 As SteelProject.SteelControl
    Friend WithEvents SteelControl11 As SteelProject.SteelControl
    Friend WithEvents SteelControl10 As SteelProject.SteelControl
    Friend WithEvents SteelControl9 As SteelProject.SteelControl
End Class
