Imports System.Drawing.Drawing2D
Imports SteelProject
Imports CompEditControl.ctlCompEdit


Partial Public Class ColumControl
    Inherits System.Windows.Forms.UserControl

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ColumControl))
        Me.HScrollBar1 = New System.Windows.Forms.HScrollBar
        Me.VScrollBar1 = New System.Windows.Forms.VScrollBar
        Me.txtEditColum = New System.Windows.Forms.TextBox
        Me.PromptLabel = New System.Windows.Forms.Label
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.ConMenMovePic = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.conMenCopy = New System.Windows.Forms.MenuItem
        Me.conMenDel = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.conMenDefSize = New System.Windows.Forms.MenuItem
        Me.conMenCiCunSize = New System.Windows.Forms.MenuItem
        Me.conMenShowAllData = New System.Windows.Forms.MenuItem
        Me.conMenCountPara = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.conMenZoom = New System.Windows.Forms.MenuItem
        Me.conMenReduce = New System.Windows.Forms.MenuItem
        Me.conMeninit = New System.Windows.Forms.MenuItem
        Me.MenuItem12 = New System.Windows.Forms.MenuItem
        Me.conMenCountSteel = New System.Windows.Forms.MenuItem
        Me.ctlTabColum = New System.Windows.Forms.TabControl
        Me.TabPageJH = New System.Windows.Forms.TabPage
        Me.lbTiShiJiHe = New System.Windows.Forms.Label
        Me.ComBoxDNode = New System.Windows.Forms.ComboBox
        Me.ComBoxTNode = New System.Windows.Forms.ComboBox
        Me.txtDownDaJieLen = New System.Windows.Forms.TextBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.txtDownDaJieDis = New System.Windows.Forms.TextBox
        Me.txtTopDaJieLen = New System.Windows.Forms.TextBox
        Me.txtTopDaJieDis = New System.Windows.Forms.TextBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.txtDownHookJMLen = New System.Windows.Forms.TextBox
        Me.txtTopHookJMLen = New System.Windows.Forms.TextBox
        Me.Label35 = New System.Windows.Forms.Label
        Me.Label38 = New System.Windows.Forms.Label
        Me.txtSpanLen = New System.Windows.Forms.TextBox
        Me.txtDownBoardDeep = New System.Windows.Forms.TextBox
        Me.Label36 = New System.Windows.Forms.Label
        Me.txtTopBoardDeep = New System.Windows.Forms.TextBox
        Me.Label37 = New System.Windows.Forms.Label
        Me.Label39 = New System.Windows.Forms.Label
        Me.txtSectW = New System.Windows.Forms.TextBox
        Me.Label40 = New System.Windows.Forms.Label
        Me.txtSectH = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.TabPageSteel = New System.Windows.Forms.TabPage
        Me.Pancel2 = New System.Windows.Forms.Panel
        Me.txtHSteel = New System.Windows.Forms.TextBox
        Me.txtTopAnchorLen = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtOtherSteel = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtBSteel = New System.Windows.Forms.TextBox
        Me.txtBaseAnchorLen = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtCornerSteel = New System.Windows.Forms.TextBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lbTiShiSteel = New System.Windows.Forms.Label
        Me.pancel21 = New System.Windows.Forms.Panel
        Me.Label20 = New System.Windows.Forms.Label
        Me.txtBDuanSteel = New System.Windows.Forms.TextBox
        Me.txtADuanSteel = New System.Windows.Forms.TextBox
        Me.txtTDuanSteel = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Pancel101 = New System.Windows.Forms.Panel
        Me.txtMaoGuQiTaBMaoGu = New System.Windows.Forms.TextBox
        Me.txtMaoGuBMaoGu = New System.Windows.Forms.TextBox
        Me.txtMaoGuYanChangBMaoGu = New System.Windows.Forms.TextBox
        Me.txtXiangXiaBMaoGuWZ = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Pancel10 = New System.Windows.Forms.Panel
        Me.txtMaoGuQiTa = New System.Windows.Forms.TextBox
        Me.txtMaoGu = New System.Windows.Forms.TextBox
        Me.txtMaoGuYanChang = New System.Windows.Forms.TextBox
        Me.txtXiangXiaWZ = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.HookTabPage = New System.Windows.Forms.TabPage
        Me.lbTiShiHook = New System.Windows.Forms.Label
        Me.ButSelHookLib = New System.Windows.Forms.Button
        Me.ButBrowse = New System.Windows.Forms.Button
        Me.ButCountHook = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.CtlCompEdit = New CompEditControl.ctlCompEdit
        Me.HookGroupBox = New System.Windows.Forms.GroupBox
        Me.HK1NumTxt = New System.Windows.Forms.TextBox
        Me.HK2NumTxt = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.TBoxHookSteel1 = New System.Windows.Forms.TextBox
        Me.GenShu1Lab = New System.Windows.Forms.Label
        Me.HkSteelControl1 = New SteelProject.SteelControl
        Me.GenShu2Lab = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.TBoxHookSteel2 = New System.Windows.Forms.TextBox
        Me.HookVBar = New System.Windows.Forms.VScrollBar
        Me.HkSteelControl2 = New SteelProject.SteelControl
        Me.TabPagePara = New System.Windows.Forms.TabPage
        Me.lbTiShiCK = New System.Windows.Forms.Label
        Me.CBoxHookAllJM = New System.Windows.Forms.CheckBox
        Me.CountBoardHook = New System.Windows.Forms.CheckBox
        Me.txtDaJieDis = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.HideAllSteel = New System.Windows.Forms.CheckBox
        Me.ShowAllSteel = New System.Windows.Forms.CheckBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.ShowHookSteel = New System.Windows.Forms.CheckBox
        Me.ShowOtherSteel = New System.Windows.Forms.CheckBox
        Me.ShowHSteel = New System.Windows.Forms.CheckBox
        Me.ShowBSteel = New System.Windows.Forms.CheckBox
        Me.ShowCornerSteel = New System.Windows.Forms.CheckBox
        Me.ComBoxDJNum = New System.Windows.Forms.ComboBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ctlTabColum.SuspendLayout()
        Me.TabPageJH.SuspendLayout()
        Me.TabPageSteel.SuspendLayout()
        Me.Pancel2.SuspendLayout()
        Me.pancel21.SuspendLayout()
        Me.Pancel101.SuspendLayout()
        Me.Pancel10.SuspendLayout()
        Me.HookTabPage.SuspendLayout()
        Me.HookGroupBox.SuspendLayout()
        Me.TabPagePara.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'HScrollBar1
        '
        Me.HScrollBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.HScrollBar1.Location = New System.Drawing.Point(0, 424)
        Me.HScrollBar1.Name = "HScrollBar1"
        Me.HScrollBar1.Size = New System.Drawing.Size(788, 16)
        Me.HScrollBar1.TabIndex = 0
        '
        'VScrollBar1
        '
        Me.VScrollBar1.Dock = System.Windows.Forms.DockStyle.Right
        Me.VScrollBar1.Location = New System.Drawing.Point(772, 0)
        Me.VScrollBar1.Name = "VScrollBar1"
        Me.VScrollBar1.Size = New System.Drawing.Size(16, 424)
        Me.VScrollBar1.TabIndex = 1
        '
        'txtEditColum
        '
        Me.txtEditColum.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEditColum.Location = New System.Drawing.Point(12, 366)
        Me.txtEditColum.Name = "txtEditColum"
        Me.txtEditColum.Size = New System.Drawing.Size(76, 21)
        Me.txtEditColum.TabIndex = 2
        Me.txtEditColum.Text = ""
        Me.txtEditColum.Visible = False
        '
        'PromptLabel
        '
        Me.PromptLabel.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left)
        Me.PromptLabel.BackColor = System.Drawing.SystemColors.ControlText
        Me.PromptLabel.Location = New System.Drawing.Point(0, 408)
        Me.PromptLabel.Name = "PromptLabel"
        Me.PromptLabel.Size = New System.Drawing.Size(772, 16)
        Me.PromptLabel.TabIndex = 3
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.ConMenMovePic, Me.MenuItem1, Me.conMenCopy, Me.conMenDel, Me.MenuItem4, Me.MenuItem5, Me.conMenShowAllData, Me.conMenCountPara, Me.MenuItem8, Me.conMenZoom, Me.conMenReduce, Me.conMeninit, Me.MenuItem12, Me.conMenCountSteel})
        '
        'ConMenMovePic
        '
        Me.ConMenMovePic.Index = 0
        Me.ConMenMovePic.Shortcut = System.Windows.Forms.Shortcut.F4
        Me.ConMenMovePic.Text = "移动图形"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 1
        Me.MenuItem1.Text = "-"
        '
        'conMenCopy
        '
        Me.conMenCopy.Index = 2
        Me.conMenCopy.Text = "拷贝柱跨"
        '
        'conMenDel
        '
        Me.conMenDel.Index = 3
        Me.conMenDel.Text = "删除柱跨"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 4
        Me.MenuItem4.Text = "-"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 5
        Me.MenuItem5.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.conMenDefSize, Me.conMenCiCunSize})
        Me.MenuItem5.Text = "显示模式"
        '
        'conMenDefSize
        '
        Me.conMenDefSize.Index = 0
        Me.conMenDefSize.Text = "固定比例"
        '
        'conMenCiCunSize
        '
        Me.conMenCiCunSize.Index = 1
        Me.conMenCiCunSize.Text = "实际比例"
        '
        'conMenShowAllData
        '
        Me.conMenShowAllData.Checked = True
        Me.conMenShowAllData.Index = 6
        Me.conMenShowAllData.Shortcut = System.Windows.Forms.Shortcut.F5
        Me.conMenShowAllData.Text = "显示全部数据"
        '
        'conMenCountPara
        '
        Me.conMenCountPara.Index = 7
        Me.conMenCountPara.Text = "参数重算"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 8
        Me.MenuItem8.Text = "-"
        '
        'conMenZoom
        '
        Me.conMenZoom.Index = 9
        Me.conMenZoom.Shortcut = System.Windows.Forms.Shortcut.F6
        Me.conMenZoom.Text = "图形放大"
        '
        'conMenReduce
        '
        Me.conMenReduce.Index = 10
        Me.conMenReduce.Shortcut = System.Windows.Forms.Shortcut.F7
        Me.conMenReduce.Text = "图形缩小"
        '
        'conMeninit
        '
        Me.conMeninit.Index = 11
        Me.conMeninit.Shortcut = System.Windows.Forms.Shortcut.F8
        Me.conMeninit.Text = "图形恢复"
        '
        'MenuItem12
        '
        Me.MenuItem12.Index = 12
        Me.MenuItem12.Text = "-"
        '
        'conMenCountSteel
        '
        Me.conMenCountSteel.Index = 13
        Me.conMenCountSteel.Text = "抽取钢筋"
        '
        'ctlTabColum
        '
        Me.ctlTabColum.Controls.Add(Me.TabPageJH)
        Me.ctlTabColum.Controls.Add(Me.TabPageSteel)
        Me.ctlTabColum.Controls.Add(Me.HookTabPage)
        Me.ctlTabColum.Controls.Add(Me.TabPagePara)
        Me.ctlTabColum.Location = New System.Drawing.Point(14, 16)
        Me.ctlTabColum.Name = "ctlTabColum"
        Me.ctlTabColum.SelectedIndex = 0
        Me.ctlTabColum.Size = New System.Drawing.Size(472, 240)
        Me.ctlTabColum.TabIndex = 4
        '
        'TabPageJH
        '
        Me.TabPageJH.BackColor = System.Drawing.SystemColors.ControlText
        Me.TabPageJH.Controls.Add(Me.lbTiShiJiHe)
        Me.TabPageJH.Controls.Add(Me.ComBoxDNode)
        Me.TabPageJH.Controls.Add(Me.ComBoxTNode)
        Me.TabPageJH.Controls.Add(Me.txtDownDaJieLen)
        Me.TabPageJH.Controls.Add(Me.Label30)
        Me.TabPageJH.Controls.Add(Me.Label31)
        Me.TabPageJH.Controls.Add(Me.txtDownDaJieDis)
        Me.TabPageJH.Controls.Add(Me.txtTopDaJieLen)
        Me.TabPageJH.Controls.Add(Me.txtTopDaJieDis)
        Me.TabPageJH.Controls.Add(Me.Label32)
        Me.TabPageJH.Controls.Add(Me.Label33)
        Me.TabPageJH.Controls.Add(Me.Label34)
        Me.TabPageJH.Controls.Add(Me.txtDownHookJMLen)
        Me.TabPageJH.Controls.Add(Me.txtTopHookJMLen)
        Me.TabPageJH.Controls.Add(Me.Label35)
        Me.TabPageJH.Controls.Add(Me.Label38)
        Me.TabPageJH.Controls.Add(Me.txtSpanLen)
        Me.TabPageJH.Controls.Add(Me.txtDownBoardDeep)
        Me.TabPageJH.Controls.Add(Me.Label36)
        Me.TabPageJH.Controls.Add(Me.txtTopBoardDeep)
        Me.TabPageJH.Controls.Add(Me.Label37)
        Me.TabPageJH.Controls.Add(Me.Label39)
        Me.TabPageJH.Controls.Add(Me.txtSectW)
        Me.TabPageJH.Controls.Add(Me.Label40)
        Me.TabPageJH.Controls.Add(Me.txtSectH)
        Me.TabPageJH.Controls.Add(Me.Label10)
        Me.TabPageJH.Controls.Add(Me.Label11)
        Me.TabPageJH.Location = New System.Drawing.Point(4, 21)
        Me.TabPageJH.Name = "TabPageJH"
        Me.TabPageJH.Size = New System.Drawing.Size(464, 215)
        Me.TabPageJH.TabIndex = 0
        Me.TabPageJH.Text = "几何尺寸"
        '
        'lbTiShiJiHe
        '
        Me.lbTiShiJiHe.ForeColor = System.Drawing.Color.Red
        Me.lbTiShiJiHe.Location = New System.Drawing.Point(0, 201)
        Me.lbTiShiJiHe.Name = "lbTiShiJiHe"
        Me.lbTiShiJiHe.Size = New System.Drawing.Size(466, 16)
        Me.lbTiShiJiHe.TabIndex = 88
        Me.lbTiShiJiHe.Text = "当前是集中标注"
        '
        'ComBoxDNode
        '
        Me.ComBoxDNode.Location = New System.Drawing.Point(314, 166)
        Me.ComBoxDNode.Name = "ComBoxDNode"
        Me.ComBoxDNode.Size = New System.Drawing.Size(134, 20)
        Me.ComBoxDNode.TabIndex = 85
        '
        'ComBoxTNode
        '
        Me.ComBoxTNode.Location = New System.Drawing.Point(90, 166)
        Me.ComBoxTNode.Name = "ComBoxTNode"
        Me.ComBoxTNode.Size = New System.Drawing.Size(124, 20)
        Me.ComBoxTNode.TabIndex = 84
        '
        'txtDownDaJieLen
        '
        Me.txtDownDaJieLen.Location = New System.Drawing.Point(90, 138)
        Me.txtDownDaJieLen.Name = "txtDownDaJieLen"
        Me.txtDownDaJieLen.Size = New System.Drawing.Size(124, 21)
        Me.txtDownDaJieLen.TabIndex = 10
        Me.txtDownDaJieLen.Text = "lDownDaJieLen"
        '
        'Label30
        '
        Me.Label30.ForeColor = System.Drawing.Color.Aqua
        Me.Label30.Location = New System.Drawing.Point(226, 142)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(88, 16)
        Me.Label30.TabIndex = 83
        Me.Label30.Text = "下端搭接位置"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label31
        '
        Me.Label31.ForeColor = System.Drawing.Color.Aqua
        Me.Label31.Location = New System.Drawing.Point(23, 142)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(66, 16)
        Me.Label31.TabIndex = 82
        Me.Label31.Text = "下端搭接长"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtDownDaJieDis
        '
        Me.txtDownDaJieDis.Location = New System.Drawing.Point(314, 138)
        Me.txtDownDaJieDis.Name = "txtDownDaJieDis"
        Me.txtDownDaJieDis.Size = New System.Drawing.Size(134, 21)
        Me.txtDownDaJieDis.TabIndex = 11
        Me.txtDownDaJieDis.Text = "lDownDaJieDis"
        '
        'txtTopDaJieLen
        '
        Me.txtTopDaJieLen.Location = New System.Drawing.Point(90, 112)
        Me.txtTopDaJieLen.Name = "txtTopDaJieLen"
        Me.txtTopDaJieLen.Size = New System.Drawing.Size(124, 21)
        Me.txtTopDaJieLen.TabIndex = 8
        Me.txtTopDaJieLen.Text = "lTopDaJieLen"
        '
        'txtTopDaJieDis
        '
        Me.txtTopDaJieDis.Location = New System.Drawing.Point(314, 112)
        Me.txtTopDaJieDis.Name = "txtTopDaJieDis"
        Me.txtTopDaJieDis.Size = New System.Drawing.Size(134, 21)
        Me.txtTopDaJieDis.TabIndex = 9
        Me.txtTopDaJieDis.Text = "lTopDaJiedis"
        '
        'Label32
        '
        Me.Label32.ForeColor = System.Drawing.Color.Aqua
        Me.Label32.Location = New System.Drawing.Point(222, 118)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(90, 16)
        Me.Label32.TabIndex = 79
        Me.Label32.Text = "上端搭接位置"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label33
        '
        Me.Label33.ForeColor = System.Drawing.Color.Aqua
        Me.Label33.Location = New System.Drawing.Point(18, 118)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(72, 16)
        Me.Label33.TabIndex = 78
        Me.Label33.Text = "上端搭接长"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label34
        '
        Me.Label34.ForeColor = System.Drawing.Color.Aqua
        Me.Label34.Location = New System.Drawing.Point(220, 90)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(92, 16)
        Me.Label34.TabIndex = 75
        Me.Label34.Text = "下端箍筋加密长"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtDownHookJMLen
        '
        Me.txtDownHookJMLen.Location = New System.Drawing.Point(314, 86)
        Me.txtDownHookJMLen.Name = "txtDownHookJMLen"
        Me.txtDownHookJMLen.Size = New System.Drawing.Size(134, 21)
        Me.txtDownHookJMLen.TabIndex = 7
        Me.txtDownHookJMLen.Text = "lDownHookMiLen"
        '
        'txtTopHookJMLen
        '
        Me.txtTopHookJMLen.Location = New System.Drawing.Point(90, 86)
        Me.txtTopHookJMLen.Name = "txtTopHookJMLen"
        Me.txtTopHookJMLen.Size = New System.Drawing.Size(124, 21)
        Me.txtTopHookJMLen.TabIndex = 6
        Me.txtTopHookJMLen.Text = "lTopHookMiLen"
        '
        'Label35
        '
        Me.Label35.ForeColor = System.Drawing.Color.Aqua
        Me.Label35.Location = New System.Drawing.Point(-2, 90)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(92, 16)
        Me.Label35.TabIndex = 74
        Me.Label35.Text = "上端箍筋加密长"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label38
        '
        Me.Label38.ForeColor = System.Drawing.Color.Aqua
        Me.Label38.Location = New System.Drawing.Point(10, 66)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(80, 16)
        Me.Label38.TabIndex = 71
        Me.Label38.Text = "柱层高(mm)"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtSpanLen
        '
        Me.txtSpanLen.Location = New System.Drawing.Point(90, 60)
        Me.txtSpanLen.Name = "txtSpanLen"
        Me.txtSpanLen.Size = New System.Drawing.Size(124, 21)
        Me.txtSpanLen.TabIndex = 5
        Me.txtSpanLen.Text = "SpanLen"
        '
        'txtDownBoardDeep
        '
        Me.txtDownBoardDeep.Location = New System.Drawing.Point(314, 36)
        Me.txtDownBoardDeep.Name = "txtDownBoardDeep"
        Me.txtDownBoardDeep.Size = New System.Drawing.Size(134, 21)
        Me.txtDownBoardDeep.TabIndex = 4
        Me.txtDownBoardDeep.Text = "lDownBoardDeep"
        '
        'Label36
        '
        Me.Label36.ForeColor = System.Drawing.Color.Aqua
        Me.Label36.Location = New System.Drawing.Point(220, 40)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(94, 16)
        Me.Label36.TabIndex = 69
        Me.Label36.Text = "下端基础高(mm)"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTopBoardDeep
        '
        Me.txtTopBoardDeep.Location = New System.Drawing.Point(90, 34)
        Me.txtTopBoardDeep.Name = "txtTopBoardDeep"
        Me.txtTopBoardDeep.Size = New System.Drawing.Size(124, 21)
        Me.txtTopBoardDeep.TabIndex = 3
        Me.txtTopBoardDeep.Text = "lTopBoardDeep"
        '
        'Label37
        '
        Me.Label37.ForeColor = System.Drawing.Color.Aqua
        Me.Label37.Location = New System.Drawing.Point(7, 38)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(82, 16)
        Me.Label37.TabIndex = 68
        Me.Label37.Text = "上端板厚(mm)"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label39
        '
        Me.Label39.ForeColor = System.Drawing.Color.Aqua
        Me.Label39.Location = New System.Drawing.Point(296, 14)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(16, 16)
        Me.Label39.TabIndex = 64
        Me.Label39.Text = "宽"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtSectW
        '
        Me.txtSectW.Location = New System.Drawing.Point(314, 8)
        Me.txtSectW.Name = "txtSectW"
        Me.txtSectW.Size = New System.Drawing.Size(134, 21)
        Me.txtSectW.TabIndex = 2
        Me.txtSectW.Text = "SectW"
        '
        'Label40
        '
        Me.Label40.ForeColor = System.Drawing.Color.Aqua
        Me.Label40.Location = New System.Drawing.Point(10, 14)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(80, 16)
        Me.Label40.TabIndex = 63
        Me.Label40.Text = "截面高(mm)"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtSectH
        '
        Me.txtSectH.Location = New System.Drawing.Point(90, 8)
        Me.txtSectH.Name = "txtSectH"
        Me.txtSectH.Size = New System.Drawing.Size(124, 21)
        Me.txtSectH.TabIndex = 1
        Me.txtSectH.Text = "SectH"
        '
        'Label10
        '
        Me.Label10.ForeColor = System.Drawing.Color.Aqua
        Me.Label10.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label10.Location = New System.Drawing.Point(26, 170)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(66, 18)
        Me.Label10.TabIndex = 86
        Me.Label10.Text = "上节点类型"
        '
        'Label11
        '
        Me.Label11.ForeColor = System.Drawing.Color.Aqua
        Me.Label11.Location = New System.Drawing.Point(250, 170)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(66, 16)
        Me.Label11.TabIndex = 87
        Me.Label11.Text = "下节点类型"
        '
        'TabPageSteel
        '
        Me.TabPageSteel.BackColor = System.Drawing.SystemColors.ControlText
        Me.TabPageSteel.Controls.Add(Me.Pancel2)
        Me.TabPageSteel.Controls.Add(Me.Panel1)
        Me.TabPageSteel.Controls.Add(Me.lbTiShiSteel)
        Me.TabPageSteel.Controls.Add(Me.pancel21)
        Me.TabPageSteel.Controls.Add(Me.Pancel101)
        Me.TabPageSteel.Controls.Add(Me.Pancel10)
        Me.TabPageSteel.Location = New System.Drawing.Point(4, 21)
        Me.TabPageSteel.Name = "TabPageSteel"
        Me.TabPageSteel.Size = New System.Drawing.Size(464, 215)
        Me.TabPageSteel.TabIndex = 1
        Me.TabPageSteel.Text = "钢筋设置"
        '
        'Pancel2
        '
        Me.Pancel2.Controls.Add(Me.txtHSteel)
        Me.Pancel2.Controls.Add(Me.txtTopAnchorLen)
        Me.Pancel2.Controls.Add(Me.Label2)
        Me.Pancel2.Controls.Add(Me.Label3)
        Me.Pancel2.Controls.Add(Me.txtOtherSteel)
        Me.Pancel2.Controls.Add(Me.Label8)
        Me.Pancel2.Controls.Add(Me.Label4)
        Me.Pancel2.Controls.Add(Me.txtBSteel)
        Me.Pancel2.Controls.Add(Me.txtBaseAnchorLen)
        Me.Pancel2.Controls.Add(Me.Label14)
        Me.Pancel2.Controls.Add(Me.Label1)
        Me.Pancel2.Controls.Add(Me.txtCornerSteel)
        Me.Pancel2.Location = New System.Drawing.Point(86, 4)
        Me.Pancel2.Name = "Pancel2"
        Me.Pancel2.Size = New System.Drawing.Size(288, 120)
        Me.Pancel2.TabIndex = 96
        Me.Pancel2.Visible = False
        '
        'txtHSteel
        '
        Me.txtHSteel.Location = New System.Drawing.Point(86, 48)
        Me.txtHSteel.Name = "txtHSteel"
        Me.txtHSteel.Size = New System.Drawing.Size(200, 21)
        Me.txtHSteel.TabIndex = 3
        Me.txtHSteel.Text = "TextBox2"
        '
        'txtTopAnchorLen
        '
        Me.txtTopAnchorLen.Location = New System.Drawing.Point(86, 96)
        Me.txtTopAnchorLen.Name = "txtTopAnchorLen"
        Me.txtTopAnchorLen.Size = New System.Drawing.Size(62, 21)
        Me.txtTopAnchorLen.TabIndex = 19
        Me.txtTopAnchorLen.Text = "lTopAnchorLen"
        Me.txtTopAnchorLen.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Aqua
        Me.Label2.Location = New System.Drawing.Point(6, 100)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(79, 17)
        Me.Label2.TabIndex = 90
        Me.Label2.Text = "柱顶筋锚固长"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label2.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Aqua
        Me.Label3.Location = New System.Drawing.Point(56, 6)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 17)
        Me.Label3.TabIndex = 53
        Me.Label3.Text = "角筋"
        '
        'txtOtherSteel
        '
        Me.txtOtherSteel.Location = New System.Drawing.Point(86, 72)
        Me.txtOtherSteel.Name = "txtOtherSteel"
        Me.txtOtherSteel.Size = New System.Drawing.Size(200, 21)
        Me.txtOtherSteel.TabIndex = 4
        Me.txtOtherSteel.Text = "TextBox1"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.Aqua
        Me.Label8.Location = New System.Drawing.Point(32, 74)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(54, 17)
        Me.Label8.TabIndex = 64
        Me.Label8.Text = "其他钢筋"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Aqua
        Me.Label4.Location = New System.Drawing.Point(38, 28)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(48, 17)
        Me.Label4.TabIndex = 56
        Me.Label4.Text = "B边钢筋"
        '
        'txtBSteel
        '
        Me.txtBSteel.Location = New System.Drawing.Point(86, 24)
        Me.txtBSteel.Name = "txtBSteel"
        Me.txtBSteel.Size = New System.Drawing.Size(200, 21)
        Me.txtBSteel.TabIndex = 2
        Me.txtBSteel.Text = "TextBox1"
        '
        'txtBaseAnchorLen
        '
        Me.txtBaseAnchorLen.Location = New System.Drawing.Point(228, 96)
        Me.txtBaseAnchorLen.Name = "txtBaseAnchorLen"
        Me.txtBaseAnchorLen.Size = New System.Drawing.Size(58, 21)
        Me.txtBaseAnchorLen.TabIndex = 20
        Me.txtBaseAnchorLen.Text = "lBaseAnchorLen"
        Me.txtBaseAnchorLen.Visible = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.ForeColor = System.Drawing.Color.Aqua
        Me.Label14.Location = New System.Drawing.Point(38, 50)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(48, 17)
        Me.Label14.TabIndex = 54
        Me.Label14.Text = "H边钢筋"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Aqua
        Me.Label1.Location = New System.Drawing.Point(148, 100)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(79, 17)
        Me.Label1.TabIndex = 91
        Me.Label1.Text = "基础筋锚固长"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label1.Visible = False
        '
        'txtCornerSteel
        '
        Me.txtCornerSteel.Location = New System.Drawing.Point(86, 0)
        Me.txtCornerSteel.Name = "txtCornerSteel"
        Me.txtCornerSteel.Size = New System.Drawing.Size(200, 21)
        Me.txtCornerSteel.TabIndex = 1
        Me.txtCornerSteel.Text = "TextBox1"
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Location = New System.Drawing.Point(374, 4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(88, 192)
        Me.Panel1.TabIndex = 93
        '
        'lbTiShiSteel
        '
        Me.lbTiShiSteel.ForeColor = System.Drawing.Color.Red
        Me.lbTiShiSteel.Location = New System.Drawing.Point(2, 198)
        Me.lbTiShiSteel.Name = "lbTiShiSteel"
        Me.lbTiShiSteel.Size = New System.Drawing.Size(462, 16)
        Me.lbTiShiSteel.TabIndex = 92
        Me.lbTiShiSteel.Text = "当前是集中标注"
        '
        'pancel21
        '
        Me.pancel21.Controls.Add(Me.Label20)
        Me.pancel21.Controls.Add(Me.txtBDuanSteel)
        Me.pancel21.Controls.Add(Me.txtADuanSteel)
        Me.pancel21.Controls.Add(Me.txtTDuanSteel)
        Me.pancel21.Controls.Add(Me.Label7)
        Me.pancel21.Controls.Add(Me.Label5)
        Me.pancel21.Controls.Add(Me.Label6)
        Me.pancel21.Location = New System.Drawing.Point(2, 112)
        Me.pancel21.Name = "pancel21"
        Me.pancel21.Size = New System.Drawing.Size(372, 82)
        Me.pancel21.TabIndex = 94
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.ForeColor = System.Drawing.Color.Aqua
        Me.Label20.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label20.Location = New System.Drawing.Point(22, 4)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(48, 17)
        Me.Label20.TabIndex = 63
        Me.Label20.Text = "其中在:"
        '
        'txtBDuanSteel
        '
        Me.txtBDuanSteel.Location = New System.Drawing.Point(170, 40)
        Me.txtBDuanSteel.Name = "txtBDuanSteel"
        Me.txtBDuanSteel.Size = New System.Drawing.Size(200, 21)
        Me.txtBDuanSteel.TabIndex = 6
        Me.txtBDuanSteel.Text = "TextBox1"
        '
        'txtADuanSteel
        '
        Me.txtADuanSteel.Location = New System.Drawing.Point(170, 62)
        Me.txtADuanSteel.Name = "txtADuanSteel"
        Me.txtADuanSteel.Size = New System.Drawing.Size(200, 21)
        Me.txtADuanSteel.TabIndex = 7
        Me.txtADuanSteel.Text = "TextBox1"
        '
        'txtTDuanSteel
        '
        Me.txtTDuanSteel.Location = New System.Drawing.Point(170, 18)
        Me.txtTDuanSteel.Name = "txtTDuanSteel"
        Me.txtTDuanSteel.Size = New System.Drawing.Size(200, 21)
        Me.txtTDuanSteel.TabIndex = 5
        Me.txtTDuanSteel.Text = "TextBox1"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.Aqua
        Me.Label7.Location = New System.Drawing.Point(20, 66)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(153, 17)
        Me.Label7.TabIndex = 62
        Me.Label7.Text = "上层锚固、下层锚固的钢筋"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Aqua
        Me.Label5.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label5.Location = New System.Drawing.Point(20, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(153, 17)
        Me.Label5.TabIndex = 58
        Me.Label5.Text = "上层锚固、下层搭接的钢筋"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Aqua
        Me.Label6.Location = New System.Drawing.Point(20, 44)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(153, 17)
        Me.Label6.TabIndex = 60
        Me.Label6.Text = "上层搭接、下层锚固的钢筋"
        '
        'Pancel101
        '
        Me.Pancel101.Controls.Add(Me.txtMaoGuQiTaBMaoGu)
        Me.Pancel101.Controls.Add(Me.txtMaoGuBMaoGu)
        Me.Pancel101.Controls.Add(Me.txtMaoGuYanChangBMaoGu)
        Me.Pancel101.Controls.Add(Me.txtXiangXiaBMaoGuWZ)
        Me.Pancel101.Controls.Add(Me.Label22)
        Me.Pancel101.Controls.Add(Me.Label23)
        Me.Pancel101.Controls.Add(Me.Label24)
        Me.Pancel101.Controls.Add(Me.Label21)
        Me.Pancel101.Location = New System.Drawing.Point(-16, 100)
        Me.Pancel101.Name = "Pancel101"
        Me.Pancel101.Size = New System.Drawing.Size(392, 92)
        Me.Pancel101.TabIndex = 97
        '
        'txtMaoGuQiTaBMaoGu
        '
        Me.txtMaoGuQiTaBMaoGu.Location = New System.Drawing.Point(189, 67)
        Me.txtMaoGuQiTaBMaoGu.Name = "txtMaoGuQiTaBMaoGu"
        Me.txtMaoGuQiTaBMaoGu.Size = New System.Drawing.Size(200, 21)
        Me.txtMaoGuQiTaBMaoGu.TabIndex = 63
        Me.txtMaoGuQiTaBMaoGu.Text = "TextBox1"
        '
        'txtMaoGuBMaoGu
        '
        Me.txtMaoGuBMaoGu.Location = New System.Drawing.Point(189, 23)
        Me.txtMaoGuBMaoGu.Name = "txtMaoGuBMaoGu"
        Me.txtMaoGuBMaoGu.Size = New System.Drawing.Size(200, 21)
        Me.txtMaoGuBMaoGu.TabIndex = 6
        Me.txtMaoGuBMaoGu.Text = "TextBox1"
        '
        'txtMaoGuYanChangBMaoGu
        '
        Me.txtMaoGuYanChangBMaoGu.Location = New System.Drawing.Point(189, 45)
        Me.txtMaoGuYanChangBMaoGu.Name = "txtMaoGuYanChangBMaoGu"
        Me.txtMaoGuYanChangBMaoGu.Size = New System.Drawing.Size(200, 21)
        Me.txtMaoGuYanChangBMaoGu.TabIndex = 7
        Me.txtMaoGuYanChangBMaoGu.Text = "TextBox1"
        '
        'txtXiangXiaBMaoGuWZ
        '
        Me.txtXiangXiaBMaoGuWZ.Location = New System.Drawing.Point(189, 1)
        Me.txtXiangXiaBMaoGuWZ.Name = "txtXiangXiaBMaoGuWZ"
        Me.txtXiangXiaBMaoGuWZ.Size = New System.Drawing.Size(200, 21)
        Me.txtXiangXiaBMaoGuWZ.TabIndex = 5
        Me.txtXiangXiaBMaoGuWZ.Text = "TextBox1"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.ForeColor = System.Drawing.Color.Aqua
        Me.Label22.Location = New System.Drawing.Point(16, 51)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(177, 17)
        Me.Label22.TabIndex = 62
        Me.Label22.Text = "锚入支座延长筋中在下端锚固筋"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.ForeColor = System.Drawing.Color.Aqua
        Me.Label23.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label23.Location = New System.Drawing.Point(40, 8)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(153, 17)
        Me.Label23.TabIndex = 58
        Me.Label23.Text = "向下弯折筋中在下端锚固筋"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.ForeColor = System.Drawing.Color.Aqua
        Me.Label24.Location = New System.Drawing.Point(40, 28)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(153, 17)
        Me.Label24.TabIndex = 60
        Me.Label24.Text = "锚入支座筋中在下端锚固筋"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.ForeColor = System.Drawing.Color.Aqua
        Me.Label21.Location = New System.Drawing.Point(64, 72)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(128, 17)
        Me.Label21.TabIndex = 64
        Me.Label21.Text = "其它筋中在下端锚固筋"
        '
        'Pancel10
        '
        Me.Pancel10.Controls.Add(Me.txtMaoGuQiTa)
        Me.Pancel10.Controls.Add(Me.txtMaoGu)
        Me.Pancel10.Controls.Add(Me.txtMaoGuYanChang)
        Me.Pancel10.Controls.Add(Me.txtXiangXiaWZ)
        Me.Pancel10.Controls.Add(Me.Label19)
        Me.Pancel10.Controls.Add(Me.Label16)
        Me.Pancel10.Controls.Add(Me.Label17)
        Me.Pancel10.Controls.Add(Me.Label18)
        Me.Pancel10.Location = New System.Drawing.Point(2, 6)
        Me.Pancel10.Name = "Pancel10"
        Me.Pancel10.Size = New System.Drawing.Size(372, 92)
        Me.Pancel10.TabIndex = 95
        '
        'txtMaoGuQiTa
        '
        Me.txtMaoGuQiTa.Location = New System.Drawing.Point(171, 68)
        Me.txtMaoGuQiTa.Name = "txtMaoGuQiTa"
        Me.txtMaoGuQiTa.Size = New System.Drawing.Size(200, 21)
        Me.txtMaoGuQiTa.TabIndex = 63
        Me.txtMaoGuQiTa.Text = "TextBox1"
        '
        'txtMaoGu
        '
        Me.txtMaoGu.Location = New System.Drawing.Point(171, 24)
        Me.txtMaoGu.Name = "txtMaoGu"
        Me.txtMaoGu.Size = New System.Drawing.Size(200, 21)
        Me.txtMaoGu.TabIndex = 6
        Me.txtMaoGu.Text = "TextBox1"
        '
        'txtMaoGuYanChang
        '
        Me.txtMaoGuYanChang.Location = New System.Drawing.Point(171, 46)
        Me.txtMaoGuYanChang.Name = "txtMaoGuYanChang"
        Me.txtMaoGuYanChang.Size = New System.Drawing.Size(200, 21)
        Me.txtMaoGuYanChang.TabIndex = 7
        Me.txtMaoGuYanChang.Text = "TextBox1"
        '
        'txtXiangXiaWZ
        '
        Me.txtXiangXiaWZ.Location = New System.Drawing.Point(171, 2)
        Me.txtXiangXiaWZ.Name = "txtXiangXiaWZ"
        Me.txtXiangXiaWZ.Size = New System.Drawing.Size(200, 21)
        Me.txtXiangXiaWZ.TabIndex = 5
        Me.txtXiangXiaWZ.Text = "TextBox1"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.ForeColor = System.Drawing.Color.Aqua
        Me.Label19.Location = New System.Drawing.Point(94, 70)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(79, 17)
        Me.Label19.TabIndex = 64
        Me.Label19.Text = "上端其它钢筋"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.ForeColor = System.Drawing.Color.Aqua
        Me.Label16.Location = New System.Drawing.Point(34, 49)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(140, 17)
        Me.Label16.TabIndex = 62
        Me.Label16.Text = "上端锚入支座并延长钢筋"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.ForeColor = System.Drawing.Color.Aqua
        Me.Label17.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label17.Location = New System.Drawing.Point(70, 7)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(103, 17)
        Me.Label17.TabIndex = 58
        Me.Label17.Text = "上端向下弯折钢筋"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.ForeColor = System.Drawing.Color.Aqua
        Me.Label18.Location = New System.Drawing.Point(58, 28)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(116, 17)
        Me.Label18.TabIndex = 60
        Me.Label18.Text = "上端锚入支座内钢筋"
        '
        'HookTabPage
        '
        Me.HookTabPage.BackColor = System.Drawing.Color.Black
        Me.HookTabPage.Controls.Add(Me.lbTiShiHook)
        Me.HookTabPage.Controls.Add(Me.ButSelHookLib)
        Me.HookTabPage.Controls.Add(Me.ButBrowse)
        Me.HookTabPage.Controls.Add(Me.ButCountHook)
        Me.HookTabPage.Controls.Add(Me.Button1)
        Me.HookTabPage.Controls.Add(Me.CtlCompEdit)
        Me.HookTabPage.Controls.Add(Me.HookGroupBox)
        Me.HookTabPage.Location = New System.Drawing.Point(4, 21)
        Me.HookTabPage.Name = "HookTabPage"
        Me.HookTabPage.Size = New System.Drawing.Size(464, 215)
        Me.HookTabPage.TabIndex = 3
        Me.HookTabPage.Text = "截面类型"
        '
        'lbTiShiHook
        '
        Me.lbTiShiHook.ForeColor = System.Drawing.Color.Red
        Me.lbTiShiHook.Location = New System.Drawing.Point(0, 200)
        Me.lbTiShiHook.Name = "lbTiShiHook"
        Me.lbTiShiHook.Size = New System.Drawing.Size(462, 16)
        Me.lbTiShiHook.TabIndex = 93
        Me.lbTiShiHook.Text = "当前是集中标注"
        '
        'ButSelHookLib
        '
        Me.ButSelHookLib.BackColor = System.Drawing.Color.Silver
        Me.ButSelHookLib.Location = New System.Drawing.Point(440, 0)
        Me.ButSelHookLib.Name = "ButSelHookLib"
        Me.ButSelHookLib.Size = New System.Drawing.Size(24, 72)
        Me.ButSelHookLib.TabIndex = 62
        Me.ButSelHookLib.Text = "截面选择"
        '
        'ButBrowse
        '
        Me.ButBrowse.BackColor = System.Drawing.Color.Silver
        Me.ButBrowse.Location = New System.Drawing.Point(440, 136)
        Me.ButBrowse.Name = "ButBrowse"
        Me.ButBrowse.Size = New System.Drawing.Size(24, 64)
        Me.ButBrowse.TabIndex = 61
        Me.ButBrowse.Text = "浏览"
        '
        'ButCountHook
        '
        Me.ButCountHook.BackColor = System.Drawing.Color.Silver
        Me.ButCountHook.Location = New System.Drawing.Point(440, 72)
        Me.ButCountHook.Name = "ButCountHook"
        Me.ButCountHook.Size = New System.Drawing.Size(24, 64)
        Me.ButCountHook.TabIndex = 60
        Me.ButCountHook.Text = "计算"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(440, 8)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(24, 64)
        Me.Button1.TabIndex = 59
        Me.Button1.Text = "Button1"
        '
        'CtlCompEdit
        '
        Me.CtlCompEdit.BackColor = System.Drawing.SystemColors.Control
        Me.CtlCompEdit.iEditFlag = CType(1, Short)
        Me.CtlCompEdit.Location = New System.Drawing.Point(160, 0)
        Me.CtlCompEdit.Name = "CtlCompEdit"
        Me.CtlCompEdit.sHookLibName = ""
        Me.CtlCompEdit.Size = New System.Drawing.Size(280, 200)
        Me.CtlCompEdit.sLibDir = ""
        Me.CtlCompEdit.TabIndex = 58
        '
        'HookGroupBox
        '
        Me.HookGroupBox.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.HookGroupBox.Controls.Add(Me.HK1NumTxt)
        Me.HookGroupBox.Controls.Add(Me.HK2NumTxt)
        Me.HookGroupBox.Controls.Add(Me.Label15)
        Me.HookGroupBox.Controls.Add(Me.TBoxHookSteel1)
        Me.HookGroupBox.Controls.Add(Me.GenShu1Lab)
        Me.HookGroupBox.Controls.Add(Me.HkSteelControl1)
        Me.HookGroupBox.Controls.Add(Me.GenShu2Lab)
        Me.HookGroupBox.Controls.Add(Me.Label9)
        Me.HookGroupBox.Controls.Add(Me.TBoxHookSteel2)
        Me.HookGroupBox.Controls.Add(Me.HookVBar)
        Me.HookGroupBox.Controls.Add(Me.HkSteelControl2)
        Me.HookGroupBox.ForeColor = System.Drawing.Color.Aqua
        Me.HookGroupBox.Location = New System.Drawing.Point(0, 2)
        Me.HookGroupBox.Name = "HookGroupBox"
        Me.HookGroupBox.Size = New System.Drawing.Size(158, 198)
        Me.HookGroupBox.TabIndex = 57
        Me.HookGroupBox.TabStop = False
        Me.HookGroupBox.Text = "设置箍筋"
        '
        'HK1NumTxt
        '
        Me.HK1NumTxt.BackColor = System.Drawing.SystemColors.MenuText
        Me.HK1NumTxt.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.HK1NumTxt.ForeColor = System.Drawing.Color.Red
        Me.HK1NumTxt.Location = New System.Drawing.Point(46, 70)
        Me.HK1NumTxt.Name = "HK1NumTxt"
        Me.HK1NumTxt.Size = New System.Drawing.Size(88, 14)
        Me.HK1NumTxt.TabIndex = 23
        Me.HK1NumTxt.Text = ""
        '
        'HK2NumTxt
        '
        Me.HK2NumTxt.BackColor = System.Drawing.SystemColors.MenuText
        Me.HK2NumTxt.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.HK2NumTxt.ForeColor = System.Drawing.Color.Red
        Me.HK2NumTxt.Location = New System.Drawing.Point(46, 160)
        Me.HK2NumTxt.Name = "HK2NumTxt"
        Me.HK2NumTxt.TabIndex = 24
        Me.HK2NumTxt.Text = ""
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(6, 88)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(56, 16)
        Me.Label15.TabIndex = 25
        Me.Label15.Text = "箍筋类型"
        '
        'TBoxHookSteel1
        '
        Me.TBoxHookSteel1.Location = New System.Drawing.Point(64, 84)
        Me.TBoxHookSteel1.Name = "TBoxHookSteel1"
        Me.TBoxHookSteel1.Size = New System.Drawing.Size(82, 21)
        Me.TBoxHookSteel1.TabIndex = 26
        Me.TBoxHookSteel1.Text = "TextBox1"
        '
        'GenShu1Lab
        '
        Me.GenShu1Lab.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left)
        Me.GenShu1Lab.BackColor = System.Drawing.Color.Black
        Me.GenShu1Lab.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GenShu1Lab.Location = New System.Drawing.Point(4, 70)
        Me.GenShu1Lab.Name = "GenShu1Lab"
        Me.GenShu1Lab.Size = New System.Drawing.Size(60, 14)
        Me.GenShu1Lab.TabIndex = 15
        Me.GenShu1Lab.Text = "根数 ="
        '
        'HkSteelControl1
        '
        Me.HkSteelControl1.Location = New System.Drawing.Point(4, 14)
        Me.HkSteelControl1.Name = "HkSteelControl1"
        Me.HkSteelControl1.Size = New System.Drawing.Size(142, 70)
        Me.HkSteelControl1.TabIndex = 14
        '
        'GenShu2Lab
        '
        Me.GenShu2Lab.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left)
        Me.GenShu2Lab.BackColor = System.Drawing.Color.Black
        Me.GenShu2Lab.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GenShu2Lab.Location = New System.Drawing.Point(4, 161)
        Me.GenShu2Lab.Name = "GenShu2Lab"
        Me.GenShu2Lab.Size = New System.Drawing.Size(66, 12)
        Me.GenShu2Lab.TabIndex = 11
        Me.GenShu2Lab.Text = "根数 ="
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(6, 178)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(56, 16)
        Me.Label9.TabIndex = 6
        Me.Label9.Text = "箍筋类型"
        '
        'TBoxHookSteel2
        '
        Me.TBoxHookSteel2.Location = New System.Drawing.Point(64, 174)
        Me.TBoxHookSteel2.Name = "TBoxHookSteel2"
        Me.TBoxHookSteel2.Size = New System.Drawing.Size(82, 21)
        Me.TBoxHookSteel2.TabIndex = 21
        Me.TBoxHookSteel2.Text = "TextBox1"
        '
        'HookVBar
        '
        Me.HookVBar.Location = New System.Drawing.Point(148, 8)
        Me.HookVBar.Minimum = 1
        Me.HookVBar.Name = "HookVBar"
        Me.HookVBar.Size = New System.Drawing.Size(8, 184)
        Me.HookVBar.TabIndex = 3
        Me.HookVBar.Value = 1
        '
        'HkSteelControl2
        '
        Me.HkSteelControl2.Location = New System.Drawing.Point(4, 106)
        Me.HkSteelControl2.Name = "HkSteelControl2"
        Me.HkSteelControl2.Size = New System.Drawing.Size(144, 68)
        Me.HkSteelControl2.TabIndex = 13
        '
        'TabPagePara
        '
        Me.TabPagePara.BackColor = System.Drawing.SystemColors.ControlText
        Me.TabPagePara.Controls.Add(Me.lbTiShiCK)
        Me.TabPagePara.Controls.Add(Me.CBoxHookAllJM)
        Me.TabPagePara.Controls.Add(Me.CountBoardHook)
        Me.TabPagePara.Controls.Add(Me.txtDaJieDis)
        Me.TabPagePara.Controls.Add(Me.Label13)
        Me.TabPagePara.Controls.Add(Me.HideAllSteel)
        Me.TabPagePara.Controls.Add(Me.ShowAllSteel)
        Me.TabPagePara.Controls.Add(Me.GroupBox1)
        Me.TabPagePara.Controls.Add(Me.ComBoxDJNum)
        Me.TabPagePara.Controls.Add(Me.Label12)
        Me.TabPagePara.Location = New System.Drawing.Point(4, 21)
        Me.TabPagePara.Name = "TabPagePara"
        Me.TabPagePara.Size = New System.Drawing.Size(464, 215)
        Me.TabPagePara.TabIndex = 2
        Me.TabPagePara.Text = "参数设置"
        '
        'lbTiShiCK
        '
        Me.lbTiShiCK.ForeColor = System.Drawing.Color.Red
        Me.lbTiShiCK.Location = New System.Drawing.Point(2, 200)
        Me.lbTiShiCK.Name = "lbTiShiCK"
        Me.lbTiShiCK.Size = New System.Drawing.Size(466, 16)
        Me.lbTiShiCK.TabIndex = 89
        Me.lbTiShiCK.Text = "当前是集中标注"
        '
        'CBoxHookAllJM
        '
        Me.CBoxHookAllJM.ForeColor = System.Drawing.Color.Aqua
        Me.CBoxHookAllJM.Location = New System.Drawing.Point(16, 10)
        Me.CBoxHookAllJM.Name = "CBoxHookAllJM"
        Me.CBoxHookAllJM.Size = New System.Drawing.Size(130, 16)
        Me.CBoxHookAllJM.TabIndex = 8
        Me.CBoxHookAllJM.Text = "该层柱箍筋全加密"
        '
        'CountBoardHook
        '
        Me.CountBoardHook.ForeColor = System.Drawing.Color.Aqua
        Me.CountBoardHook.Location = New System.Drawing.Point(314, 8)
        Me.CountBoardHook.Name = "CountBoardHook"
        Me.CountBoardHook.Size = New System.Drawing.Size(138, 16)
        Me.CountBoardHook.TabIndex = 7
        Me.CountBoardHook.Text = "计算柱上端板内箍筋"
        '
        'txtDaJieDis
        '
        Me.txtDaJieDis.Location = New System.Drawing.Point(218, 54)
        Me.txtDaJieDis.Name = "txtDaJieDis"
        Me.txtDaJieDis.Size = New System.Drawing.Size(66, 21)
        Me.txtDaJieDis.TabIndex = 6
        Me.txtDaJieDis.Text = ""
        Me.txtDaJieDis.Visible = False
        '
        'Label13
        '
        Me.Label13.ForeColor = System.Drawing.Color.Aqua
        Me.Label13.Location = New System.Drawing.Point(194, 62)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(104, 16)
        Me.Label13.TabIndex = 5
        Me.Label13.Text = "多次搭接间的距离"
        Me.Label13.Visible = False
        '
        'HideAllSteel
        '
        Me.HideAllSteel.ForeColor = System.Drawing.Color.Aqua
        Me.HideAllSteel.Location = New System.Drawing.Point(314, 40)
        Me.HideAllSteel.Name = "HideAllSteel"
        Me.HideAllSteel.Size = New System.Drawing.Size(98, 16)
        Me.HideAllSteel.TabIndex = 4
        Me.HideAllSteel.Text = "隐藏全部钢筋"
        '
        'ShowAllSteel
        '
        Me.ShowAllSteel.ForeColor = System.Drawing.Color.Aqua
        Me.ShowAllSteel.Location = New System.Drawing.Point(16, 40)
        Me.ShowAllSteel.Name = "ShowAllSteel"
        Me.ShowAllSteel.Size = New System.Drawing.Size(144, 18)
        Me.ShowAllSteel.TabIndex = 3
        Me.ShowAllSteel.Text = "显示全部钢筋"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ShowHookSteel)
        Me.GroupBox1.Controls.Add(Me.ShowOtherSteel)
        Me.GroupBox1.Controls.Add(Me.ShowHSteel)
        Me.GroupBox1.Controls.Add(Me.ShowBSteel)
        Me.GroupBox1.Controls.Add(Me.ShowCornerSteel)
        Me.GroupBox1.ForeColor = System.Drawing.Color.Aqua
        Me.GroupBox1.Location = New System.Drawing.Point(10, 80)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(448, 118)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "显示钢筋"
        '
        'ShowHookSteel
        '
        Me.ShowHookSteel.Location = New System.Drawing.Point(10, 72)
        Me.ShowHookSteel.Name = "ShowHookSteel"
        Me.ShowHookSteel.Size = New System.Drawing.Size(78, 18)
        Me.ShowHookSteel.TabIndex = 4
        Me.ShowHookSteel.Text = "显示箍筋"
        '
        'ShowOtherSteel
        '
        Me.ShowOtherSteel.Location = New System.Drawing.Point(308, 44)
        Me.ShowOtherSteel.Name = "ShowOtherSteel"
        Me.ShowOtherSteel.Size = New System.Drawing.Size(98, 22)
        Me.ShowOtherSteel.TabIndex = 3
        Me.ShowOtherSteel.Text = "显示其他钢筋"
        '
        'ShowHSteel
        '
        Me.ShowHSteel.Location = New System.Drawing.Point(10, 50)
        Me.ShowHSteel.Name = "ShowHSteel"
        Me.ShowHSteel.Size = New System.Drawing.Size(92, 16)
        Me.ShowHSteel.TabIndex = 2
        Me.ShowHSteel.Text = "显示H边钢筋"
        '
        'ShowBSteel
        '
        Me.ShowBSteel.Location = New System.Drawing.Point(308, 22)
        Me.ShowBSteel.Name = "ShowBSteel"
        Me.ShowBSteel.Size = New System.Drawing.Size(98, 18)
        Me.ShowBSteel.TabIndex = 1
        Me.ShowBSteel.Text = "显示B边钢筋"
        '
        'ShowCornerSteel
        '
        Me.ShowCornerSteel.Location = New System.Drawing.Point(10, 26)
        Me.ShowCornerSteel.Name = "ShowCornerSteel"
        Me.ShowCornerSteel.Size = New System.Drawing.Size(90, 18)
        Me.ShowCornerSteel.TabIndex = 0
        Me.ShowCornerSteel.Text = "显示角筋"
        '
        'ComBoxDJNum
        '
        Me.ComBoxDJNum.Location = New System.Drawing.Point(224, 28)
        Me.ComBoxDJNum.Name = "ComBoxDJNum"
        Me.ComBoxDJNum.Size = New System.Drawing.Size(50, 20)
        Me.ComBoxDJNum.TabIndex = 1
        Me.ComBoxDJNum.Visible = False
        '
        'Label12
        '
        Me.Label12.ForeColor = System.Drawing.Color.Aqua
        Me.Label12.Location = New System.Drawing.Point(208, 32)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(80, 18)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "纵筋搭接次数"
        Me.Label12.Visible = False
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(90, 180)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'ColumControl
        '
        Me.BackColor = System.Drawing.SystemColors.WindowFrame
        Me.ContextMenu = Me.ContextMenu1
        Me.Controls.Add(Me.PromptLabel)
        Me.Controls.Add(Me.txtEditColum)
        Me.Controls.Add(Me.VScrollBar1)
        Me.Controls.Add(Me.HScrollBar1)
        Me.Controls.Add(Me.ctlTabColum)
        Me.Name = "ColumControl"
        Me.Size = New System.Drawing.Size(788, 440)
        Me.ctlTabColum.ResumeLayout(False)
        Me.TabPageJH.ResumeLayout(False)
        Me.TabPageSteel.ResumeLayout(False)
        Me.Pancel2.ResumeLayout(False)
        Me.pancel21.ResumeLayout(False)
        Me.Pancel101.ResumeLayout(False)
        Me.Pancel10.ResumeLayout(False)
        Me.HookTabPage.ResumeLayout(False)
        Me.HookGroupBox.ResumeLayout(False)
        Me.TabPagePara.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
