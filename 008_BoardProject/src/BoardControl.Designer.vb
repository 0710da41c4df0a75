Option Strict Off
Option Explicit On
Partial Public Class BoardControl
    Inherits System.Windows.Forms.UserControl

#Region "这些成员变量或函数是 Windows 窗体设计器所必需的"
    ''' <summary>
    ''' 设计器支持所需的方法 - 不要使用代码编辑器修改
    ''' 此方法的内容。
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(BoardControl))
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.picDrawBoard = New System.Windows.Forms.PictureBox
        Me.HBar = New System.Windows.Forms.HScrollBar
        Me.VBar = New System.Windows.Forms.VScrollBar
        Me.c1commdZhouWang = New C1.Win.C1Command.C1CommandHolder
        Me.C1_ZhiXianZhouWang = New C1.Win.C1Command.C1Command
        Me.C1_ArcZhouWang = New C1.Win.C1Command.C1Command
        Me.C1_ZhiXian = New C1.Win.C1Command.C1Command
        Me.C1_Yuan = New C1.Win.C1Command.C1Command
        Me.C1_JuXing = New C1.Win.C1Command.C1Command
        Me.C1_XianZu = New C1.Win.C1Command.C1Command
        Me.C1_HuXian = New C1.Win.C1Command.C1Command
        Me.C1_HuXian2Dian = New C1.Win.C1Command.C1Command
        Me.C1_HuXian3Dian = New C1.Win.C1Command.C1Command
        Me.C1_Move = New C1.Win.C1Command.C1Command
        Me.C1_BZ_BoardZhiZhuo = New C1.Win.C1Command.C1Command
        Me.C1_BZ_JuXingDongKou = New C1.Win.C1Command.C1Command
        Me.C1_BZ_YuanXingDongKou = New C1.Win.C1Command.C1Command
        Me.C1_DelZhouXian = New C1.Win.C1Command.C1Command
        Me.C1_BZ_Del = New C1.Win.C1Command.C1Command
        Me.C1_GJ_BuBanJing = New C1.Win.C1Command.C1Command
        Me.C1_GJ_ZhiZuoJing = New C1.Win.C1Command.C1Command
        Me.C1_GJ_MaDenJing = New C1.Win.C1Command.C1Command
        Me.C1_GJ_FenBuJing = New C1.Win.C1Command.C1Command
        Me.C1_BZ_Board = New C1.Win.C1Command.C1Command
        Me.C1_DelGangJin = New C1.Win.C1Command.C1Command
        Me.C1Command2 = New C1.Win.C1Command.C1Command
        Me.ToolBarOp = New System.Windows.Forms.ToolBar
        Me.tbarNone = New System.Windows.Forms.ToolBarButton
        Me.tbarMove = New System.Windows.Forms.ToolBarButton
        Me.tbarFill = New System.Windows.Forms.ToolBarButton
        Me.tbarFangDa = New System.Windows.Forms.ToolBarButton
        Me.tbarSuoXiao = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.tbarShowLab = New System.Windows.Forms.ToolBarButton
        Me.tbarCountHome = New System.Windows.Forms.ToolBarButton
        Me.tbarCanShuSet = New System.Windows.Forms.ToolBarButton
        Me.tbarCountGJ = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.tbarShowBoard = New System.Windows.Forms.ToolBarButton
        Me.tbarShowBuBanJin = New System.Windows.Forms.ToolBarButton
        Me.tbarShowZhiZhuoJin = New System.Windows.Forms.ToolBarButton
        Me.tbarShowFenBuJin = New System.Windows.Forms.ToolBarButton
        Me.tbarShowMaDenJin = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.tbarGangJinXiaoHe = New System.Windows.Forms.ToolBarButton
        Me.tbarOut = New System.Windows.Forms.ToolBarButton
        Me.tbarInput = New System.Windows.Forms.ToolBarButton
        Me.cmboxBiLiChi = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.pLen = New System.Windows.Forms.Panel
        Me.txtJD = New System.Windows.Forms.TextBox
        Me.labLenJD = New System.Windows.Forms.Label
        Me.txtLen = New System.Windows.Forms.TextBox
        Me.LabLenBj = New System.Windows.Forms.Label
        Me.Ppos = New System.Windows.Forms.Panel
        Me.txtTotalLen = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtPos = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.pZhouXian = New System.Windows.Forms.Panel
        Me.lbZhouXian = New System.Windows.Forms.Label
        Me.labTS = New System.Windows.Forms.Label
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.C1OutBar1 = New C1.Win.C1Command.C1OutBar
        Me.CPgZhouWang = New C1.Win.C1Command.C1OutPage
        Me.C1ToolBar1 = New C1.Win.C1Command.C1ToolBar
        Me.C1OutPage2 = New C1.Win.C1Command.C1OutPage
        Me.C1ToolBar3 = New C1.Win.C1Command.C1ToolBar
        Me.C1OutPage1 = New C1.Win.C1Command.C1OutPage
        Me.C1ToolBar2 = New C1.Win.C1Command.C1ToolBar
        Me.C1CommandLink1 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink2 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink3 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink4 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink5 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink6 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink7 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink8 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink9 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink13 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink20 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink10 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink11 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink12 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink14 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink16 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink15 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink17 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink18 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink19 = New C1.Win.C1Command.C1CommandLink
        CType(Me.c1commdZhouWang, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pLen.SuspendLayout()
        Me.Ppos.SuspendLayout()
        Me.pZhouXian.SuspendLayout()
        CType(Me.C1OutBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1OutBar1.SuspendLayout()
        Me.CPgZhouWang.SuspendLayout()
        Me.C1OutPage2.SuspendLayout()
        Me.C1OutPage1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth16Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'picDrawBoard
        '
        Me.picDrawBoard.BackColor = System.Drawing.SystemColors.ControlText
        Me.picDrawBoard.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picDrawBoard.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picDrawBoard.Location = New System.Drawing.Point(72, 0)
        Me.picDrawBoard.Name = "picDrawBoard"
        Me.picDrawBoard.Size = New System.Drawing.Size(784, 624)
        Me.picDrawBoard.TabIndex = 2
        Me.picDrawBoard.TabStop = False
        '
        'HBar
        '
        Me.HBar.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.HBar.Location = New System.Drawing.Point(72, 608)
        Me.HBar.Name = "HBar"
        Me.HBar.Size = New System.Drawing.Size(784, 16)
        Me.HBar.TabIndex = 3
        '
        'VBar
        '
        Me.VBar.Dock = System.Windows.Forms.DockStyle.Right
        Me.VBar.Location = New System.Drawing.Point(840, 0)
        Me.VBar.Name = "VBar"
        Me.VBar.Size = New System.Drawing.Size(16, 608)
        Me.VBar.TabIndex = 4
        '
        'c1commdZhouWang
        '
        Me.c1commdZhouWang.Commands.Add(Me.C1_ZhiXianZhouWang)
        Me.c1commdZhouWang.Commands.Add(Me.C1_ArcZhouWang)
        Me.c1commdZhouWang.Commands.Add(Me.C1_ZhiXian)
        Me.c1commdZhouWang.Commands.Add(Me.C1_Yuan)
        Me.c1commdZhouWang.Commands.Add(Me.C1_JuXing)
        Me.c1commdZhouWang.Commands.Add(Me.C1_XianZu)
        Me.c1commdZhouWang.Commands.Add(Me.C1_HuXian)
        Me.c1commdZhouWang.Commands.Add(Me.C1_HuXian2Dian)
        Me.c1commdZhouWang.Commands.Add(Me.C1_HuXian3Dian)
        Me.c1commdZhouWang.Commands.Add(Me.C1_Move)
        Me.c1commdZhouWang.Commands.Add(Me.C1_BZ_BoardZhiZhuo)
        Me.c1commdZhouWang.Commands.Add(Me.C1_BZ_JuXingDongKou)
        Me.c1commdZhouWang.Commands.Add(Me.C1_BZ_YuanXingDongKou)
        Me.c1commdZhouWang.Commands.Add(Me.C1_DelZhouXian)
        Me.c1commdZhouWang.Commands.Add(Me.C1_BZ_Del)
        Me.c1commdZhouWang.Commands.Add(Me.C1_GJ_BuBanJing)
        Me.c1commdZhouWang.Commands.Add(Me.C1_GJ_ZhiZuoJing)
        Me.c1commdZhouWang.Commands.Add(Me.C1_GJ_MaDenJing)
        Me.c1commdZhouWang.Commands.Add(Me.C1_GJ_FenBuJing)
        Me.c1commdZhouWang.Commands.Add(Me.C1_BZ_Board)
        Me.c1commdZhouWang.Commands.Add(Me.C1_DelGangJin)
        Me.c1commdZhouWang.Commands.Add(Me.C1Command2)
        Me.c1commdZhouWang.Owner = Me
        '
        'C1_ZhiXianZhouWang
        '
        Me.C1_ZhiXianZhouWang.Icon = CType(resources.GetObject("C1_ZhiXianZhouWang.Icon"), System.Drawing.Icon)
        Me.C1_ZhiXianZhouWang.Name = "C1_ZhiXianZhouWang"
        Me.C1_ZhiXianZhouWang.Text = "New Command"
        '
        'C1_ArcZhouWang
        '
        Me.C1_ArcZhouWang.Image = CType(resources.GetObject("C1_ArcZhouWang.Image"), System.Drawing.Image)
        Me.C1_ArcZhouWang.Name = "C1_ArcZhouWang"
        '
        'C1_ZhiXian
        '
        Me.C1_ZhiXian.Image = CType(resources.GetObject("C1_ZhiXian.Image"), System.Drawing.Image)
        Me.C1_ZhiXian.Name = "C1_ZhiXian"
        '
        'C1_Yuan
        '
        Me.C1_Yuan.Image = CType(resources.GetObject("C1_Yuan.Image"), System.Drawing.Image)
        Me.C1_Yuan.Name = "C1_Yuan"
        '
        'C1_JuXing
        '
        Me.C1_JuXing.Image = CType(resources.GetObject("C1_JuXing.Image"), System.Drawing.Image)
        Me.C1_JuXing.Name = "C1_JuXing"
        '
        'C1_XianZu
        '
        Me.C1_XianZu.Image = CType(resources.GetObject("C1_XianZu.Image"), System.Drawing.Image)
        Me.C1_XianZu.Name = "C1_XianZu"
        '
        'C1_HuXian
        '
        Me.C1_HuXian.Icon = CType(resources.GetObject("C1_HuXian.Icon"), System.Drawing.Icon)
        Me.C1_HuXian.Name = "C1_HuXian"
        '
        'C1_HuXian2Dian
        '
        Me.C1_HuXian2Dian.Image = CType(resources.GetObject("C1_HuXian2Dian.Image"), System.Drawing.Image)
        Me.C1_HuXian2Dian.Name = "C1_HuXian2Dian"
        '
        'C1_HuXian3Dian
        '
        Me.C1_HuXian3Dian.Image = CType(resources.GetObject("C1_HuXian3Dian.Image"), System.Drawing.Image)
        Me.C1_HuXian3Dian.Name = "C1_HuXian3Dian"
        '
        'C1_Move
        '
        Me.C1_Move.Name = "C1_Move"
        '
        'C1_BZ_BoardZhiZhuo
        '
        Me.C1_BZ_BoardZhiZhuo.Image = CType(resources.GetObject("C1_BZ_BoardZhiZhuo.Image"), System.Drawing.Image)
        Me.C1_BZ_BoardZhiZhuo.Name = "C1_BZ_BoardZhiZhuo"
        '
        'C1_BZ_JuXingDongKou
        '
        Me.C1_BZ_JuXingDongKou.Icon = CType(resources.GetObject("C1_BZ_JuXingDongKou.Icon"), System.Drawing.Icon)
        Me.C1_BZ_JuXingDongKou.Name = "C1_BZ_JuXingDongKou"
        Me.C1_BZ_JuXingDongKou.Text = "矩形洞口"
        '
        'C1_BZ_YuanXingDongKou
        '
        Me.C1_BZ_YuanXingDongKou.Image = CType(resources.GetObject("C1_BZ_YuanXingDongKou.Image"), System.Drawing.Image)
        Me.C1_BZ_YuanXingDongKou.Name = "C1_BZ_YuanXingDongKou"
        '
        'C1_DelZhouXian
        '
        Me.C1_DelZhouXian.Image = CType(resources.GetObject("C1_DelZhouXian.Image"), System.Drawing.Image)
        Me.C1_DelZhouXian.Name = "C1_DelZhouXian"
        Me.C1_DelZhouXian.Text = "删除轴网"
        '
        'C1_BZ_Del
        '
        Me.C1_BZ_Del.Image = CType(resources.GetObject("C1_BZ_Del.Image"), System.Drawing.Image)
        Me.C1_BZ_Del.Name = "C1_BZ_Del"
        Me.C1_BZ_Del.Text = "删除布置"
        '
        'C1_GJ_BuBanJing
        '
        Me.C1_GJ_BuBanJing.Icon = CType(resources.GetObject("C1_GJ_BuBanJing.Icon"), System.Drawing.Icon)
        Me.C1_GJ_BuBanJing.Name = "C1_GJ_BuBanJing"
        Me.C1_GJ_BuBanJing.Text = "布板筋"
        '
        'C1_GJ_ZhiZuoJing
        '
        Me.C1_GJ_ZhiZuoJing.Icon = CType(resources.GetObject("C1_GJ_ZhiZuoJing.Icon"), System.Drawing.Icon)
        Me.C1_GJ_ZhiZuoJing.Name = "C1_GJ_ZhiZuoJing"
        Me.C1_GJ_ZhiZuoJing.Text = "布支座筋"
        '
        'C1_GJ_MaDenJing
        '
        Me.C1_GJ_MaDenJing.Image = CType(resources.GetObject("C1_GJ_MaDenJing.Image"), System.Drawing.Image)
        Me.C1_GJ_MaDenJing.Name = "C1_GJ_MaDenJing"
        Me.C1_GJ_MaDenJing.Text = "New Command"
        '
        'C1_GJ_FenBuJing
        '
        Me.C1_GJ_FenBuJing.Enabled = False
        Me.C1_GJ_FenBuJing.Icon = CType(resources.GetObject("C1_GJ_FenBuJing.Icon"), System.Drawing.Icon)
        Me.C1_GJ_FenBuJing.Name = "C1_GJ_FenBuJing"
        Me.C1_GJ_FenBuJing.Text = "分布筋"
        Me.C1_GJ_FenBuJing.Visible = False
        '
        'C1_BZ_Board
        '
        Me.C1_BZ_Board.Image = CType(resources.GetObject("C1_BZ_Board.Image"), System.Drawing.Image)
        Me.C1_BZ_Board.Name = "C1_BZ_Board"
        Me.C1_BZ_Board.Text = "New Command"
        '
        'C1_DelGangJin
        '
        Me.C1_DelGangJin.Icon = CType(resources.GetObject("C1_DelGangJin.Icon"), System.Drawing.Icon)
        Me.C1_DelGangJin.Name = "C1_DelGangJin"
        Me.C1_DelGangJin.Text = "删除"
        '
        'C1Command2
        '
        Me.C1Command2.Name = "C1Command2"
        Me.C1Command2.Text = "New Command"
        '
        'ToolBarOp
        '
        Me.ToolBarOp.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBarOp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ToolBarOp.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tbarNone, Me.tbarMove, Me.tbarFill, Me.tbarFangDa, Me.tbarSuoXiao, Me.ToolBarButton1, Me.tbarShowLab, Me.tbarCountHome, Me.tbarCanShuSet, Me.tbarCountGJ, Me.ToolBarButton2, Me.tbarShowBoard, Me.tbarShowBuBanJin, Me.tbarShowZhiZhuoJin, Me.tbarShowFenBuJin, Me.tbarShowMaDenJin, Me.ToolBarButton3, Me.tbarGangJinXiaoHe, Me.tbarOut, Me.tbarInput})
        Me.ToolBarOp.DropDownArrows = True
        Me.ToolBarOp.ImageList = Me.ImageList1
        Me.ToolBarOp.Location = New System.Drawing.Point(72, 0)
        Me.ToolBarOp.Name = "ToolBarOp"
        Me.ToolBarOp.ShowToolTips = True
        Me.ToolBarOp.Size = New System.Drawing.Size(768, 29)
        Me.ToolBarOp.TabIndex = 5
        '
        'tbarNone
        '
        Me.tbarNone.ImageIndex = 0
        Me.tbarNone.Tag = "tbarNone"
        Me.tbarNone.ToolTipText = "空操作"
        '
        'tbarMove
        '
        Me.tbarMove.ImageIndex = 1
        Me.tbarMove.Tag = "tbarMove"
        Me.tbarMove.ToolTipText = "移动"
        '
        'tbarFill
        '
        Me.tbarFill.ImageIndex = 4
        Me.tbarFill.Tag = "tbarFill"
        Me.tbarFill.ToolTipText = "原始大小"
        '
        'tbarFangDa
        '
        Me.tbarFangDa.ImageIndex = 2
        Me.tbarFangDa.Tag = "tbarFangDa"
        Me.tbarFangDa.ToolTipText = "放大"
        '
        'tbarSuoXiao
        '
        Me.tbarSuoXiao.ImageIndex = 3
        Me.tbarSuoXiao.Tag = "tbarSuoXiao"
        Me.tbarSuoXiao.ToolTipText = "缩小"
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tbarShowLab
        '
        Me.tbarShowLab.ImageIndex = 5
        Me.tbarShowLab.Tag = "tbarshowlab"
        Me.tbarShowLab.ToolTipText = "选择显示数据信息"
        '
        'tbarCountHome
        '
        Me.tbarCountHome.ImageIndex = 11
        Me.tbarCountHome.Tag = "tbarcounthome"
        Me.tbarCountHome.ToolTipText = "计算生成房间区域"
        '
        'tbarCanShuSet
        '
        Me.tbarCanShuSet.ImageIndex = 12
        Me.tbarCanShuSet.Tag = "tbarcanshuset"
        Me.tbarCanShuSet.ToolTipText = "计算参数设置"
        '
        'tbarCountGJ
        '
        Me.tbarCountGJ.ImageIndex = 13
        Me.tbarCountGJ.Tag = "countgj"
        Me.tbarCountGJ.ToolTipText = "计算钢筋数据"
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tbarShowBoard
        '
        Me.tbarShowBoard.ImageIndex = 6
        Me.tbarShowBoard.Tag = "tbarshowboard"
        Me.tbarShowBoard.ToolTipText = "显示板标注"
        '
        'tbarShowBuBanJin
        '
        Me.tbarShowBuBanJin.ImageIndex = 10
        Me.tbarShowBuBanJin.Tag = "tbarshowbubanjin"
        Me.tbarShowBuBanJin.ToolTipText = "显示布板筋"
        '
        'tbarShowZhiZhuoJin
        '
        Me.tbarShowZhiZhuoJin.ImageIndex = 9
        Me.tbarShowZhiZhuoJin.Tag = "tbarshowzhizhuojin"
        Me.tbarShowZhiZhuoJin.ToolTipText = "显示支座筋"
        '
        'tbarShowFenBuJin
        '
        Me.tbarShowFenBuJin.Enabled = False
        Me.tbarShowFenBuJin.ImageIndex = 8
        Me.tbarShowFenBuJin.ToolTipText = "显示分布筋"
        Me.tbarShowFenBuJin.Visible = False
        '
        'tbarShowMaDenJin
        '
        Me.tbarShowMaDenJin.ImageIndex = 7
        Me.tbarShowMaDenJin.Tag = "tbarshowmadenjin"
        Me.tbarShowMaDenJin.ToolTipText = "显示马凳筋"
        '
        'ToolBarButton3
        '
        Me.ToolBarButton3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tbarGangJinXiaoHe
        '
        Me.tbarGangJinXiaoHe.ImageIndex = 14
        Me.tbarGangJinXiaoHe.Tag = "tbargangjinxiaohe"
        Me.tbarGangJinXiaoHe.ToolTipText = "钢筋校核"
        '
        'tbarOut
        '
        Me.tbarOut.ImageIndex = 15
        Me.tbarOut.Tag = "tbarout"
        Me.tbarOut.ToolTipText = "板模型数据导出到文件"
        '
        'tbarInput
        '
        Me.tbarInput.ImageIndex = 16
        Me.tbarInput.Tag = "tbarinput"
        Me.tbarInput.ToolTipText = "从文件导入板模型数据"
        '
        'cmboxBiLiChi
        '
        Me.cmboxBiLiChi.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmboxBiLiChi.Items.AddRange(New Object() {"1:10", "1:20", "1:30", "1:40", "1:50", "1:60", "1:70", "1:80", "1:90", "1:100"})
        Me.cmboxBiLiChi.Location = New System.Drawing.Point(520, 4)
        Me.cmboxBiLiChi.Name = "cmboxBiLiChi"
        Me.cmboxBiLiChi.Size = New System.Drawing.Size(128, 20)
        Me.cmboxBiLiChi.TabIndex = 7
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(480, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(42, 17)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "比例尺"
        '
        'pLen
        '
        Me.pLen.BackColor = System.Drawing.SystemColors.ControlDark
        Me.pLen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pLen.Controls.Add(Me.txtJD)
        Me.pLen.Controls.Add(Me.labLenJD)
        Me.pLen.Controls.Add(Me.txtLen)
        Me.pLen.Controls.Add(Me.LabLenBj)
        Me.pLen.Location = New System.Drawing.Point(200, 144)
        Me.pLen.Name = "pLen"
        Me.pLen.Size = New System.Drawing.Size(175, 25)
        Me.pLen.TabIndex = 11
        Me.pLen.Visible = False
        '
        'txtJD
        '
        Me.txtJD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtJD.Location = New System.Drawing.Point(116, 1)
        Me.txtJD.Name = "txtJD"
        Me.txtJD.Size = New System.Drawing.Size(56, 21)
        Me.txtJD.TabIndex = 2
        Me.txtJD.Text = ""
        '
        'labLenJD
        '
        Me.labLenJD.AutoSize = True
        Me.labLenJD.Location = New System.Drawing.Point(90, 5)
        Me.labLenJD.Name = "labLenJD"
        Me.labLenJD.Size = New System.Drawing.Size(29, 17)
        Me.labLenJD.TabIndex = 2
        Me.labLenJD.Text = "角度"
        '
        'txtLen
        '
        Me.txtLen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLen.Location = New System.Drawing.Point(26, 1)
        Me.txtLen.Name = "txtLen"
        Me.txtLen.Size = New System.Drawing.Size(64, 21)
        Me.txtLen.TabIndex = 0
        Me.txtLen.Text = ""
        '
        'LabLenBj
        '
        Me.LabLenBj.AutoSize = True
        Me.LabLenBj.Location = New System.Drawing.Point(-1, 5)
        Me.LabLenBj.Name = "LabLenBj"
        Me.LabLenBj.Size = New System.Drawing.Size(29, 17)
        Me.LabLenBj.TabIndex = 1
        Me.LabLenBj.Text = "长度"
        '
        'Ppos
        '
        Me.Ppos.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Ppos.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Ppos.Controls.Add(Me.txtTotalLen)
        Me.Ppos.Controls.Add(Me.Label3)
        Me.Ppos.Controls.Add(Me.txtPos)
        Me.Ppos.Controls.Add(Me.Label2)
        Me.Ppos.Location = New System.Drawing.Point(200, 168)
        Me.Ppos.Name = "Ppos"
        Me.Ppos.Size = New System.Drawing.Size(175, 25)
        Me.Ppos.TabIndex = 13
        Me.Ppos.Visible = False
        '
        'txtTotalLen
        '
        Me.txtTotalLen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTotalLen.Enabled = False
        Me.txtTotalLen.Location = New System.Drawing.Point(116, 1)
        Me.txtTotalLen.Name = "txtTotalLen"
        Me.txtTotalLen.Size = New System.Drawing.Size(56, 21)
        Me.txtTotalLen.TabIndex = 5
        Me.txtTotalLen.Text = ""
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(90, 5)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 17)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "长度"
        '
        'txtPos
        '
        Me.txtPos.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPos.Location = New System.Drawing.Point(26, 1)
        Me.txtPos.Name = "txtPos"
        Me.txtPos.Size = New System.Drawing.Size(64, 21)
        Me.txtPos.TabIndex = 3
        Me.txtPos.Text = ""
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(-1, 5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 17)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "位置"
        '
        'pZhouXian
        '
        Me.pZhouXian.BackColor = System.Drawing.SystemColors.ControlDark
        Me.pZhouXian.Controls.Add(Me.lbZhouXian)
        Me.pZhouXian.Location = New System.Drawing.Point(200, 200)
        Me.pZhouXian.Name = "pZhouXian"
        Me.pZhouXian.Size = New System.Drawing.Size(280, 24)
        Me.pZhouXian.TabIndex = 15
        Me.pZhouXian.Visible = False
        '
        'lbZhouXian
        '
        Me.lbZhouXian.AutoSize = True
        Me.lbZhouXian.Location = New System.Drawing.Point(6, 5)
        Me.lbZhouXian.Name = "lbZhouXian"
        Me.lbZhouXian.Size = New System.Drawing.Size(29, 17)
        Me.lbZhouXian.TabIndex = 2
        Me.lbZhouXian.Text = "长度"
        '
        'labTS
        '
        Me.labTS.BackColor = System.Drawing.Color.Black
        Me.labTS.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.labTS.ForeColor = System.Drawing.Color.Red
        Me.labTS.Location = New System.Drawing.Point(76, 592)
        Me.labTS.Name = "labTS"
        Me.labTS.Size = New System.Drawing.Size(764, 16)
        Me.labTS.TabIndex = 17
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(72, 29)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(4, 579)
        Me.Splitter1.TabIndex = 19
        Me.Splitter1.TabStop = False
        '
        'C1OutBar1
        '
        Me.C1OutBar1.BackColor = System.Drawing.SystemColors.Control
        Me.C1OutBar1.Controls.Add(Me.CPgZhouWang)
        Me.C1OutBar1.Controls.Add(Me.C1OutPage2)
        Me.C1OutBar1.Controls.Add(Me.C1OutPage1)
        Me.C1OutBar1.Dock = System.Windows.Forms.DockStyle.Left
        Me.C1OutBar1.ImageList = Me.ImageList1
        Me.C1OutBar1.Location = New System.Drawing.Point(0, 0)
        Me.C1OutBar1.Name = "C1OutBar1"
        Me.C1OutBar1.SelectedIndex = 0
        Me.C1OutBar1.Size = New System.Drawing.Size(72, 624)
        Me.C1OutBar1.Text = "C1OutBar1"
        '
        'CPgZhouWang
        '
        Me.CPgZhouWang.BackColor = System.Drawing.Color.LightGray
        Me.CPgZhouWang.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.CPgZhouWang.Controls.Add(Me.C1ToolBar1)
        Me.CPgZhouWang.ImageIndex = -1
        Me.CPgZhouWang.Location = New System.Drawing.Point(0, 18)
        Me.CPgZhouWang.Name = "CPgZhouWang"
        Me.CPgZhouWang.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CPgZhouWang.Size = New System.Drawing.Size(72, 570)
        Me.CPgZhouWang.TabIndex = 0
        Me.CPgZhouWang.Text = "轴网"
        '
        'C1ToolBar1
        '
        Me.C1ToolBar1.AutoSize = False
        Me.C1ToolBar1.BackColor = System.Drawing.Color.DarkGray
        Me.C1ToolBar1.BackHiColor = System.Drawing.Color.DarkGray
        Me.C1ToolBar1.CommandHolder = Me.c1commdZhouWang
        Me.C1ToolBar1.CommandLinks.Add(Me.C1CommandLink1)
        Me.C1ToolBar1.CommandLinks.Add(Me.C1CommandLink2)
        Me.C1ToolBar1.CommandLinks.Add(Me.C1CommandLink3)
        Me.C1ToolBar1.CommandLinks.Add(Me.C1CommandLink4)
        Me.C1ToolBar1.CommandLinks.Add(Me.C1CommandLink5)
        Me.C1ToolBar1.CommandLinks.Add(Me.C1CommandLink6)
        Me.C1ToolBar1.CommandLinks.Add(Me.C1CommandLink7)
        Me.C1ToolBar1.CommandLinks.Add(Me.C1CommandLink8)
        Me.C1ToolBar1.CommandLinks.Add(Me.C1CommandLink9)
        Me.C1ToolBar1.CommandLinks.Add(Me.C1CommandLink13)
        Me.C1ToolBar1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1ToolBar1.Horizontal = False
        Me.C1ToolBar1.Location = New System.Drawing.Point(0, 0)
        Me.C1ToolBar1.Movable = False
        Me.C1ToolBar1.Name = "C1ToolBar1"
        Me.C1ToolBar1.Size = New System.Drawing.Size(68, 566)
        Me.C1ToolBar1.Text = "Page1"
        '
        'C1OutPage2
        '
        Me.C1OutPage2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.C1OutPage2.Controls.Add(Me.C1ToolBar3)
        Me.C1OutPage2.ImageIndex = -1
        Me.C1OutPage2.Location = New System.Drawing.Point(0, 36)
        Me.C1OutPage2.Name = "C1OutPage2"
        Me.C1OutPage2.Size = New System.Drawing.Size(72, 570)
        Me.C1OutPage2.TabIndex = 4
        Me.C1OutPage2.Text = "布置"
        Me.C1OutPage2.Visible = False
        '
        'C1ToolBar3
        '
        Me.C1ToolBar3.AutoSize = False
        Me.C1ToolBar3.BackColor = System.Drawing.Color.DarkGray
        Me.C1ToolBar3.BackHiColor = System.Drawing.Color.DarkGray
        Me.C1ToolBar3.ButtonLookVert = C1.Win.C1Command.ButtonLookFlags.TextAndImage
        Me.C1ToolBar3.CommandHolder = Me.c1commdZhouWang
        Me.C1ToolBar3.CommandLinks.Add(Me.C1CommandLink20)
        Me.C1ToolBar3.CommandLinks.Add(Me.C1CommandLink10)
        Me.C1ToolBar3.CommandLinks.Add(Me.C1CommandLink11)
        Me.C1ToolBar3.CommandLinks.Add(Me.C1CommandLink12)
        Me.C1ToolBar3.CommandLinks.Add(Me.C1CommandLink14)
        Me.C1ToolBar3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1ToolBar3.Horizontal = False
        Me.C1ToolBar3.Location = New System.Drawing.Point(0, 0)
        Me.C1ToolBar3.Movable = False
        Me.C1ToolBar3.Name = "C1ToolBar3"
        Me.C1ToolBar3.Size = New System.Drawing.Size(68, 566)
        Me.C1ToolBar3.Text = "Page2"
        '
        'C1OutPage1
        '
        Me.C1OutPage1.Controls.Add(Me.C1ToolBar2)
        Me.C1OutPage1.ImageIndex = -1
        Me.C1OutPage1.Location = New System.Drawing.Point(0, 54)
        Me.C1OutPage1.Name = "C1OutPage1"
        Me.C1OutPage1.Size = New System.Drawing.Size(72, 552)
        Me.C1OutPage1.TabIndex = 5
        Me.C1OutPage1.Text = "钢筋"
        Me.C1OutPage1.Visible = False
        '
        'C1ToolBar2
        '
        Me.C1ToolBar2.AutoSize = False
        Me.C1ToolBar2.BackColor = System.Drawing.Color.DarkGray
        Me.C1ToolBar2.BackHiColor = System.Drawing.Color.DarkGray
        Me.C1ToolBar2.ButtonLookVert = C1.Win.C1Command.ButtonLookFlags.TextAndImage
        Me.C1ToolBar2.CommandHolder = Me.c1commdZhouWang
        Me.C1ToolBar2.CommandLinks.Add(Me.C1CommandLink16)
        Me.C1ToolBar2.CommandLinks.Add(Me.C1CommandLink15)
        Me.C1ToolBar2.CommandLinks.Add(Me.C1CommandLink17)
        Me.C1ToolBar2.CommandLinks.Add(Me.C1CommandLink18)
        Me.C1ToolBar2.CommandLinks.Add(Me.C1CommandLink19)
        Me.C1ToolBar2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1ToolBar2.Horizontal = False
        Me.C1ToolBar2.Location = New System.Drawing.Point(0, 0)
        Me.C1ToolBar2.Movable = False
        Me.C1ToolBar2.Name = "C1ToolBar2"
        Me.C1ToolBar2.Size = New System.Drawing.Size(72, 552)
        Me.C1ToolBar2.Text = "钢筋"
        '
        'C1CommandLink1
        '
        Me.C1CommandLink1.ButtonLook = C1.Win.C1Command.ButtonLookFlags.TextAndImage
        Me.C1CommandLink1.Command = Me.C1_ZhiXianZhouWang
        Me.C1CommandLink1.Text = "直线轴网"
        '
        'C1CommandLink2
        '
        Me.C1CommandLink2.ButtonLook = C1.Win.C1Command.ButtonLookFlags.TextAndImage
        Me.C1CommandLink2.Command = Me.C1_ArcZhouWang
        Me.C1CommandLink2.Text = "极坐标轴网"
        '
        'C1CommandLink3
        '
        Me.C1CommandLink3.ButtonLook = C1.Win.C1Command.ButtonLookFlags.TextAndImage
        Me.C1CommandLink3.Command = Me.C1_ZhiXian
        Me.C1CommandLink3.Text = "直线"
        '
        'C1CommandLink4
        '
        Me.C1CommandLink4.ButtonLook = C1.Win.C1Command.ButtonLookFlags.TextAndImage
        Me.C1CommandLink4.Command = Me.C1_Yuan
        Me.C1CommandLink4.Text = "圆"
        '
        'C1CommandLink5
        '
        Me.C1CommandLink5.ButtonLook = C1.Win.C1Command.ButtonLookFlags.TextAndImage
        Me.C1CommandLink5.Command = Me.C1_JuXing
        Me.C1CommandLink5.Text = "矩形"
        '
        'C1CommandLink6
        '
        Me.C1CommandLink6.ButtonLook = C1.Win.C1Command.ButtonLookFlags.TextAndImage
        Me.C1CommandLink6.Command = Me.C1_XianZu
        Me.C1CommandLink6.Text = "封闭线组"
        '
        'C1CommandLink7
        '
        Me.C1CommandLink7.ButtonLook = C1.Win.C1Command.ButtonLookFlags.TextAndImage
        Me.C1CommandLink7.Command = Me.C1_HuXian2Dian
        Me.C1CommandLink7.Text = "两点夹角弧"
        '
        'C1CommandLink8
        '
        Me.C1CommandLink8.ButtonLook = C1.Win.C1Command.ButtonLookFlags.TextAndImage
        Me.C1CommandLink8.Command = Me.C1_HuXian3Dian
        Me.C1CommandLink8.Text = "三点弧线"
        '
        'C1CommandLink9
        '
        Me.C1CommandLink9.ButtonLook = C1.Win.C1Command.ButtonLookFlags.TextAndImage
        Me.C1CommandLink9.Command = Me.C1_HuXian
        Me.C1CommandLink9.Text = "弧线"
        '
        'C1CommandLink13
        '
        Me.C1CommandLink13.ButtonLook = C1.Win.C1Command.ButtonLookFlags.TextAndImage
        Me.C1CommandLink13.Command = Me.C1_DelZhouXian
        '
        'C1CommandLink20
        '
        Me.C1CommandLink20.Command = Me.C1_BZ_Board
        Me.C1CommandLink20.Text = "板"
        '
        'C1CommandLink10
        '
        Me.C1CommandLink10.ButtonLook = C1.Win.C1Command.ButtonLookFlags.TextAndImage
        Me.C1CommandLink10.Command = Me.C1_BZ_BoardZhiZhuo
        Me.C1CommandLink10.Text = "板支座"
        '
        'C1CommandLink11
        '
        Me.C1CommandLink11.Command = Me.C1_BZ_JuXingDongKou
        Me.C1CommandLink11.Text = "矩形洞口"
        '
        'C1CommandLink12
        '
        Me.C1CommandLink12.Command = Me.C1_BZ_YuanXingDongKou
        Me.C1CommandLink12.Text = "圆形洞口"
        '
        'C1CommandLink14
        '
        Me.C1CommandLink14.Command = Me.C1_BZ_Del
        '
        'C1CommandLink16
        '
        Me.C1CommandLink16.Command = Me.C1_GJ_BuBanJing
        Me.C1CommandLink16.Text = "布板筋"
        '
        'C1CommandLink15
        '
        Me.C1CommandLink15.Command = Me.C1_GJ_ZhiZuoJing
        Me.C1CommandLink15.Text = "支座筋"
        '
        'C1CommandLink17
        '
        Me.C1CommandLink17.Command = Me.C1_GJ_FenBuJing
        Me.C1CommandLink17.Text = "分布筋"
        '
        'C1CommandLink18
        '
        Me.C1CommandLink18.Command = Me.C1_GJ_MaDenJing
        Me.C1CommandLink18.Text = "马凳筋"
        '
        'C1CommandLink19
        '
        Me.C1CommandLink19.Command = Me.C1_DelGangJin
        '
        'BoardControl
        '
        Me.Controls.Add(Me.labTS)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.cmboxBiLiChi)
        Me.Controls.Add(Me.pZhouXian)
        Me.Controls.Add(Me.Ppos)
        Me.Controls.Add(Me.pLen)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ToolBarOp)
        Me.Controls.Add(Me.VBar)
        Me.Controls.Add(Me.HBar)
        Me.Controls.Add(Me.picDrawBoard)
        Me.Controls.Add(Me.C1OutBar1)
        Me.Name = "BoardControl"
        Me.Size = New System.Drawing.Size(856, 624)
        CType(Me.c1commdZhouWang, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pLen.ResumeLayout(False)
        Me.Ppos.ResumeLayout(False)
        Me.pZhouXian.ResumeLayout(False)
        CType(Me.C1OutBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1OutBar1.ResumeLayout(False)
        Me.CPgZhouWang.ResumeLayout(False)
        Me.C1OutPage2.ResumeLayout(False)
        Me.C1OutPage1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region

End Class
