Partial Public Class BeamControl
    Inherits System.Windows.Forms.UserControl

<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.HScrollBar1 = New System.Windows.Forms.HScrollBar()
        Me.VScrollBar1 = New System.Windows.Forms.VScrollBar()
        Me.BeamDataTab = New System.Windows.Forms.TabControl()
        Me.GeoDataTabPage = New System.Windows.Forms.TabPage()
        Me.lbTiShiJiHe = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.LTDuanDianLen = New System.Windows.Forms.TextBox()
        Me.LBDuanDianLen = New System.Windows.Forms.TextBox()
        Me.RTDuanDianLen = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.RBDuanDianLen = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.BOTSteelZZDis = New System.Windows.Forms.TextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.GJJiaMiLen = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.RXBH = New System.Windows.Forms.TextBox()
        Me.LXBH = New System.Windows.Forms.TextBox()
        Me.RZZW = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.LZZW = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.SpanLen = New System.Windows.Forms.TextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.SectW = New System.Windows.Forms.TextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.SectH = New System.Windows.Forms.TextBox()
        Me.SteelDataTabPage = New System.Windows.Forms.TabPage()
        Me.lbTiShiSteel = New System.Windows.Forms.Label()
        Me.txtRCiLiangW = New System.Windows.Forms.TextBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.txtRDiaoJin = New System.Windows.Forms.TextBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.txtLCiLiangW = New System.Windows.Forms.TextBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.txtLDiaoJin = New System.Windows.Forms.TextBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.RBFuSteel = New System.Windows.Forms.TextBox()
        Me.LBFuSteel = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.MBFullSteel = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.YaoLaSteel = New System.Windows.Forms.TextBox()
        Me.BotAnchorSteel = New System.Windows.Forms.TextBox()
        Me.BotSteel = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.MTFullSteel = New System.Windows.Forms.TextBox()
        Me.JiaLiSteel = New System.Windows.Forms.TextBox()
        Me.RTFuSteel = New System.Windows.Forms.TextBox()
        Me.LTFuSteel = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.BBFullSteel = New System.Windows.Forms.TextBox()
        Me.BTFullSteel = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TBFullSteel = New System.Windows.Forms.TextBox()
        Me.TTFullSteel = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.HookTabPage = New System.Windows.Forms.TabPage()
        Me.CtlCompEdit = New CompEditControl.ctlCompEdit()
        Me.ButBrowse = New System.Windows.Forms.Button()
        Me.ButCountHook = New System.Windows.Forms.Button()
        Me.ButSelHookLib = New System.Windows.Forms.Button()
        Me.HookGroupBox = New System.Windows.Forms.GroupBox()
        Me.txtHookAdd = New System.Windows.Forms.TextBox()
        Me.HK1NumTxt = New System.Windows.Forms.TextBox()
        Me.GenShu1Lab = New System.Windows.Forms.Label()
        Me.HK2NumTxt = New System.Windows.Forms.TextBox()
        Me.GenShu2Lab = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TBoxHookSteel = New System.Windows.Forms.TextBox()
        Me.HookVBar = New System.Windows.Forms.VScrollBar()
        Me.HkSteelControl2 = New SteelProject.SteelControl()
        Me.HkSteelControl1 = New SteelProject.SteelControl()
        Me.lbTiShiHook = New System.Windows.Forms.Label()
        Me.AppendTabPage = New System.Windows.Forms.TabPage()
        Me.GBoxAppend = New System.Windows.Forms.GroupBox()
        Me.ctlSteelAppend2 = New SteelProject.SteelControl()
        Me.ctlSteelAppend1 = New SteelProject.SteelControl()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.CBoxEnd2 = New System.Windows.Forms.ComboBox()
        Me.txtEndSpan2 = New System.Windows.Forms.TextBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.CBoxSta2 = New System.Windows.Forms.ComboBox()
        Me.txtStaSpan2 = New System.Windows.Forms.TextBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.txtAppSteel2 = New System.Windows.Forms.TextBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.CBoxEnd1 = New System.Windows.Forms.ComboBox()
        Me.txtEndSpan1 = New System.Windows.Forms.TextBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.CBoxSta1 = New System.Windows.Forms.ComboBox()
        Me.txtStaSpan1 = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtAppSteel1 = New System.Windows.Forms.TextBox()
        Me.VbarAppend = New System.Windows.Forms.VScrollBar()
        Me.GBoxAppendSteel = New System.Windows.Forms.GroupBox()
        Me.ctlSteelSelAppend2 = New SteelProject.SteelControl()
        Me.ctlSteelSelAppend1 = New SteelProject.SteelControl()
        Me.VbarSelAppend = New System.Windows.Forms.VScrollBar()
        Me.CountParaTabPage = New System.Windows.Forms.TabPage()
        Me.lbTiShiCK = New System.Windows.Forms.Label()
        Me.cboxHookAvg = New System.Windows.Forms.CheckBox()
        Me.CBoxAllHide = New System.Windows.Forms.CheckBox()
        Me.CBoxAllSel = New System.Windows.Forms.CheckBox()
        Me.CBoxHookAllJM = New System.Windows.Forms.CheckBox()
        Me.CBoxLtoRConnect = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cboxShowCiLiang = New System.Windows.Forms.CheckBox()
        Me.CBoxBotSteel = New System.Windows.Forms.CheckBox()
        Me.CBoxBotAnchorSteel = New System.Windows.Forms.CheckBox()
        Me.CBoxJiaLiSteel = New System.Windows.Forms.CheckBox()
        Me.CBoxClsHookSteel = New System.Windows.Forms.CheckBox()
        Me.CBoxBotFuSteel = New System.Windows.Forms.CheckBox()
        Me.CBoxTopFuSteel = New System.Windows.Forms.CheckBox()
        Me.CBoxBBFullSteel = New System.Windows.Forms.CheckBox()
        Me.CBoxBTFullSteel = New System.Windows.Forms.CheckBox()
        Me.CBoxMBFullSteel = New System.Windows.Forms.CheckBox()
        Me.CBoxMTFullSteel = New System.Windows.Forms.CheckBox()
        Me.CBoxShowTBFullSteel = New System.Windows.Forms.CheckBox()
        Me.CBoxShowTTFullSteel = New System.Windows.Forms.CheckBox()
        Me.TxtEditJH = New System.Windows.Forms.TextBox()
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu()
        Me.MenMovePic = New System.Windows.Forms.MenuItem()
        Me.MenuItem6 = New System.Windows.Forms.MenuItem()
        Me.MenAddLXB = New System.Windows.Forms.MenuItem()
        Me.MenAddRXB = New System.Windows.Forms.MenuItem()
        Me.MenuItem7 = New System.Windows.Forms.MenuItem()
        Me.MenCopyXB = New System.Windows.Forms.MenuItem()
        Me.MenInsrtSpan = New System.Windows.Forms.MenuItem()
        Me.MenuItem5 = New System.Windows.Forms.MenuItem()
        Me.MenDeleSpan = New System.Windows.Forms.MenuItem()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.MenuItem2 = New System.Windows.Forms.MenuItem()
        Me.MenuItem3 = New System.Windows.Forms.MenuItem()
        Me.MenuItem4 = New System.Windows.Forms.MenuItem()
        Me.MenSpanLab = New System.Windows.Forms.MenuItem()
        Me.conMenReCountPara = New System.Windows.Forms.MenuItem()
        Me.MenuItem9 = New System.Windows.Forms.MenuItem()
        Me.MenZoom = New System.Windows.Forms.MenuItem()
        Me.MenReduce = New System.Windows.Forms.MenuItem()
        Me.MenInit = New System.Windows.Forms.MenuItem()
        Me.MenuItem11 = New System.Windows.Forms.MenuItem()
        Me.MenCountSteel = New System.Windows.Forms.MenuItem()
        Me.PanelData = New System.Windows.Forms.Panel()
        Me.txtBSteel = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtBAnSteel = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtYaoLa = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtBFuJin = New System.Windows.Forms.TextBox()
        Me.txtTFuJin = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtYaoJin = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtJiaLi = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtTFull = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtHookType = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtSectHW = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PromptLabel = New System.Windows.Forms.Label()
        Me.BeamDataTab.SuspendLayout()
        Me.GeoDataTabPage.SuspendLayout()
        Me.SteelDataTabPage.SuspendLayout()
        Me.HookTabPage.SuspendLayout()
        Me.HookGroupBox.SuspendLayout()
        Me.AppendTabPage.SuspendLayout()
        Me.GBoxAppend.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GBoxAppendSteel.SuspendLayout()
        Me.CountParaTabPage.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.PanelData.SuspendLayout()
        Me.SuspendLayout()
        '
        'HScrollBar1
        '
        Me.HScrollBar1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HScrollBar1.Location = New System.Drawing.Point(0, 408)
        Me.HScrollBar1.Name = "HScrollBar1"
        Me.HScrollBar1.Size = New System.Drawing.Size(736, 16)
        Me.HScrollBar1.SmallChange = 10
        Me.HScrollBar1.TabIndex = 0
        '
        'VScrollBar1
        '
        Me.VScrollBar1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.VScrollBar1.Location = New System.Drawing.Point(736, 0)
        Me.VScrollBar1.Name = "VScrollBar1"
        Me.VScrollBar1.Size = New System.Drawing.Size(16, 424)
        Me.VScrollBar1.SmallChange = 5
        Me.VScrollBar1.TabIndex = 1
        '
        'BeamDataTab
        '
        Me.BeamDataTab.Controls.Add(Me.GeoDataTabPage)
        Me.BeamDataTab.Controls.Add(Me.SteelDataTabPage)
        Me.BeamDataTab.Controls.Add(Me.HookTabPage)
        Me.BeamDataTab.Controls.Add(Me.AppendTabPage)
        Me.BeamDataTab.Controls.Add(Me.CountParaTabPage)
        Me.BeamDataTab.ItemSize = New System.Drawing.Size(60, 17)
        Me.BeamDataTab.Location = New System.Drawing.Point(176, 8)
        Me.BeamDataTab.Name = "BeamDataTab"
        Me.BeamDataTab.Padding = New System.Drawing.Point(10, 5)
        Me.BeamDataTab.SelectedIndex = 0
        Me.BeamDataTab.Size = New System.Drawing.Size(464, 240)
        Me.BeamDataTab.TabIndex = 2
        '
        'GeoDataTabPage
        '
        Me.GeoDataTabPage.BackColor = System.Drawing.SystemColors.ControlText
        Me.GeoDataTabPage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.GeoDataTabPage.Controls.Add(Me.lbTiShiJiHe)
        Me.GeoDataTabPage.Controls.Add(Me.Label28)
        Me.GeoDataTabPage.Controls.Add(Me.Label29)
        Me.GeoDataTabPage.Controls.Add(Me.LTDuanDianLen)
        Me.GeoDataTabPage.Controls.Add(Me.LBDuanDianLen)
        Me.GeoDataTabPage.Controls.Add(Me.RTDuanDianLen)
        Me.GeoDataTabPage.Controls.Add(Me.Label30)
        Me.GeoDataTabPage.Controls.Add(Me.Label31)
        Me.GeoDataTabPage.Controls.Add(Me.RBDuanDianLen)
        Me.GeoDataTabPage.Controls.Add(Me.Label32)
        Me.GeoDataTabPage.Controls.Add(Me.Label33)
        Me.GeoDataTabPage.Controls.Add(Me.BOTSteelZZDis)
        Me.GeoDataTabPage.Controls.Add(Me.Label34)
        Me.GeoDataTabPage.Controls.Add(Me.GJJiaMiLen)
        Me.GeoDataTabPage.Controls.Add(Me.Label35)
        Me.GeoDataTabPage.Controls.Add(Me.RXBH)
        Me.GeoDataTabPage.Controls.Add(Me.LXBH)
        Me.GeoDataTabPage.Controls.Add(Me.RZZW)
        Me.GeoDataTabPage.Controls.Add(Me.Label36)
        Me.GeoDataTabPage.Controls.Add(Me.LZZW)
        Me.GeoDataTabPage.Controls.Add(Me.Label37)
        Me.GeoDataTabPage.Controls.Add(Me.Label38)
        Me.GeoDataTabPage.Controls.Add(Me.SpanLen)
        Me.GeoDataTabPage.Controls.Add(Me.Label39)
        Me.GeoDataTabPage.Controls.Add(Me.SectW)
        Me.GeoDataTabPage.Controls.Add(Me.Label40)
        Me.GeoDataTabPage.Controls.Add(Me.SectH)
        Me.GeoDataTabPage.ForeColor = System.Drawing.Color.DarkCyan
        Me.GeoDataTabPage.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.GeoDataTabPage.Location = New System.Drawing.Point(4, 21)
        Me.GeoDataTabPage.Name = "GeoDataTabPage"
        Me.GeoDataTabPage.Size = New System.Drawing.Size(456, 215)
        Me.GeoDataTabPage.TabIndex = 0
        Me.GeoDataTabPage.Text = "几何尺寸"
        '
        'lbTiShiJiHe
        '
        Me.lbTiShiJiHe.ForeColor = System.Drawing.Color.Red
        Me.lbTiShiJiHe.Location = New System.Drawing.Point(0, 192)
        Me.lbTiShiJiHe.Name = "lbTiShiJiHe"
        Me.lbTiShiJiHe.Size = New System.Drawing.Size(448, 16)
        Me.lbTiShiJiHe.TabIndex = 83
        Me.lbTiShiJiHe.Text = "当前是集中标注"
        '
        'Label28
        '
        Me.Label28.ForeColor = System.Drawing.Color.Aqua
        Me.Label28.Location = New System.Drawing.Point(240, 64)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(80, 16)
        Me.Label28.TabIndex = 82
        Me.Label28.Text = "右悬臂跨端高"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label29
        '
        Me.Label29.ForeColor = System.Drawing.Color.Aqua
        Me.Label29.Location = New System.Drawing.Point(24, 64)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(88, 16)
        Me.Label29.TabIndex = 81
        Me.Label29.Text = "左悬臂跨端高"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LTDuanDianLen
        '
        Me.LTDuanDianLen.Location = New System.Drawing.Point(120, 128)
        Me.LTDuanDianLen.Name = "LTDuanDianLen"
        Me.LTDuanDianLen.Size = New System.Drawing.Size(96, 21)
        Me.LTDuanDianLen.TabIndex = 10
        Me.LTDuanDianLen.Text = "LTDuanDianLen"
        '
        'LBDuanDianLen
        '
        Me.LBDuanDianLen.Location = New System.Drawing.Point(120, 152)
        Me.LBDuanDianLen.Name = "LBDuanDianLen"
        Me.LBDuanDianLen.Size = New System.Drawing.Size(96, 21)
        Me.LBDuanDianLen.TabIndex = 12
        Me.LBDuanDianLen.Text = "LBDuanDianLen"
        '
        'RTDuanDianLen
        '
        Me.RTDuanDianLen.Location = New System.Drawing.Point(328, 128)
        Me.RTDuanDianLen.Name = "RTDuanDianLen"
        Me.RTDuanDianLen.Size = New System.Drawing.Size(104, 21)
        Me.RTDuanDianLen.TabIndex = 11
        Me.RTDuanDianLen.Text = "RTDuanDianLen"
        '
        'Label30
        '
        Me.Label30.ForeColor = System.Drawing.Color.Aqua
        Me.Label30.Location = New System.Drawing.Point(224, 160)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(104, 16)
        Me.Label30.TabIndex = 77
        Me.Label30.Text = "右下排负筋断点长"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label31
        '
        Me.Label31.ForeColor = System.Drawing.Color.Aqua
        Me.Label31.Location = New System.Drawing.Point(8, 160)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(104, 16)
        Me.Label31.TabIndex = 76
        Me.Label31.Text = "左下排负筋断点长"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'RBDuanDianLen
        '
        Me.RBDuanDianLen.Location = New System.Drawing.Point(328, 152)
        Me.RBDuanDianLen.Name = "RBDuanDianLen"
        Me.RBDuanDianLen.Size = New System.Drawing.Size(104, 21)
        Me.RBDuanDianLen.TabIndex = 13
        Me.RBDuanDianLen.Text = "RBDuanDianLen"
        '
        'Label32
        '
        Me.Label32.ForeColor = System.Drawing.Color.Aqua
        Me.Label32.Location = New System.Drawing.Point(224, 136)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(104, 16)
        Me.Label32.TabIndex = 74
        Me.Label32.Text = "右上排负筋断点长"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label33
        '
        Me.Label33.ForeColor = System.Drawing.Color.Aqua
        Me.Label33.Location = New System.Drawing.Point(8, 136)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(104, 16)
        Me.Label33.TabIndex = 73
        Me.Label33.Text = "左上排负筋断点长"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BOTSteelZZDis
        '
        Me.BOTSteelZZDis.Location = New System.Drawing.Point(328, 104)
        Me.BOTSteelZZDis.Name = "BOTSteelZZDis"
        Me.BOTSteelZZDis.Size = New System.Drawing.Size(104, 21)
        Me.BOTSteelZZDis.TabIndex = 9
        Me.BOTSteelZZDis.Text = "BOTSteelZZDis"
        '
        'Label34
        '
        Me.Label34.ForeColor = System.Drawing.Color.Aqua
        Me.Label34.Location = New System.Drawing.Point(232, 112)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(96, 16)
        Me.Label34.TabIndex = 71
        Me.Label34.Text = "不入支坐筋端距"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GJJiaMiLen
        '
        Me.GJJiaMiLen.Location = New System.Drawing.Point(120, 104)
        Me.GJJiaMiLen.Name = "GJJiaMiLen"
        Me.GJJiaMiLen.Size = New System.Drawing.Size(96, 21)
        Me.GJJiaMiLen.TabIndex = 8
        Me.GJJiaMiLen.Text = "GJJiaMiLen"
        '
        'Label35
        '
        Me.Label35.ForeColor = System.Drawing.Color.Aqua
        Me.Label35.Location = New System.Drawing.Point(40, 112)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(72, 16)
        Me.Label35.TabIndex = 69
        Me.Label35.Text = "箍筋加密长"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'RXBH
        '
        Me.RXBH.Location = New System.Drawing.Point(328, 56)
        Me.RXBH.Name = "RXBH"
        Me.RXBH.Size = New System.Drawing.Size(104, 21)
        Me.RXBH.TabIndex = 6
        Me.RXBH.Text = "RXBH"
        '
        'LXBH
        '
        Me.LXBH.Location = New System.Drawing.Point(120, 56)
        Me.LXBH.Name = "LXBH"
        Me.LXBH.Size = New System.Drawing.Size(96, 21)
        Me.LXBH.TabIndex = 5
        Me.LXBH.Text = "LXBH"
        '
        'RZZW
        '
        Me.RZZW.Location = New System.Drawing.Point(328, 32)
        Me.RZZW.Name = "RZZW"
        Me.RZZW.Size = New System.Drawing.Size(104, 21)
        Me.RZZW.TabIndex = 4
        Me.RZZW.Text = "RZZW"
        '
        'Label36
        '
        Me.Label36.ForeColor = System.Drawing.Color.Aqua
        Me.Label36.Location = New System.Drawing.Point(264, 40)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(56, 16)
        Me.Label36.TabIndex = 65
        Me.Label36.Text = "支座右宽"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LZZW
        '
        Me.LZZW.Location = New System.Drawing.Point(120, 32)
        Me.LZZW.Name = "LZZW"
        Me.LZZW.Size = New System.Drawing.Size(96, 21)
        Me.LZZW.TabIndex = 3
        Me.LZZW.Text = "LZZW"
        '
        'Label37
        '
        Me.Label37.ForeColor = System.Drawing.Color.Aqua
        Me.Label37.Location = New System.Drawing.Point(24, 40)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(96, 16)
        Me.Label37.TabIndex = 63
        Me.Label37.Text = "支座左宽（mm）"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label38
        '
        Me.Label38.ForeColor = System.Drawing.Color.Aqua
        Me.Label38.Location = New System.Drawing.Point(40, 88)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(80, 16)
        Me.Label38.TabIndex = 62
        Me.Label38.Text = "跨净长（mm）"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SpanLen
        '
        Me.SpanLen.Location = New System.Drawing.Point(120, 80)
        Me.SpanLen.Name = "SpanLen"
        Me.SpanLen.Size = New System.Drawing.Size(96, 21)
        Me.SpanLen.TabIndex = 7
        Me.SpanLen.Text = "SpanLen"
        '
        'Label39
        '
        Me.Label39.ForeColor = System.Drawing.Color.Aqua
        Me.Label39.Location = New System.Drawing.Point(312, 16)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(16, 16)
        Me.Label39.TabIndex = 60
        Me.Label39.Text = "宽"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SectW
        '
        Me.SectW.Location = New System.Drawing.Point(328, 8)
        Me.SectW.Name = "SectW"
        Me.SectW.Size = New System.Drawing.Size(104, 21)
        Me.SectW.TabIndex = 2
        Me.SectW.Text = "SectW"
        '
        'Label40
        '
        Me.Label40.ForeColor = System.Drawing.Color.Aqua
        Me.Label40.Location = New System.Drawing.Point(40, 16)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(80, 16)
        Me.Label40.TabIndex = 58
        Me.Label40.Text = "截面高（mm）"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SectH
        '
        Me.SectH.Location = New System.Drawing.Point(120, 8)
        Me.SectH.Name = "SectH"
        Me.SectH.Size = New System.Drawing.Size(96, 21)
        Me.SectH.TabIndex = 1
        Me.SectH.Text = "SectH"
        '
        'SteelDataTabPage
        '
        Me.SteelDataTabPage.BackColor = System.Drawing.SystemColors.ControlText
        Me.SteelDataTabPage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SteelDataTabPage.Controls.Add(Me.lbTiShiSteel)
        Me.SteelDataTabPage.Controls.Add(Me.txtRCiLiangW)
        Me.SteelDataTabPage.Controls.Add(Me.Label47)
        Me.SteelDataTabPage.Controls.Add(Me.txtRDiaoJin)
        Me.SteelDataTabPage.Controls.Add(Me.Label48)
        Me.SteelDataTabPage.Controls.Add(Me.txtLCiLiangW)
        Me.SteelDataTabPage.Controls.Add(Me.Label46)
        Me.SteelDataTabPage.Controls.Add(Me.txtLDiaoJin)
        Me.SteelDataTabPage.Controls.Add(Me.Label45)
        Me.SteelDataTabPage.Controls.Add(Me.RBFuSteel)
        Me.SteelDataTabPage.Controls.Add(Me.LBFuSteel)
        Me.SteelDataTabPage.Controls.Add(Me.Label27)
        Me.SteelDataTabPage.Controls.Add(Me.Label26)
        Me.SteelDataTabPage.Controls.Add(Me.MBFullSteel)
        Me.SteelDataTabPage.Controls.Add(Me.Label23)
        Me.SteelDataTabPage.Controls.Add(Me.Label18)
        Me.SteelDataTabPage.Controls.Add(Me.Label15)
        Me.SteelDataTabPage.Controls.Add(Me.Label14)
        Me.SteelDataTabPage.Controls.Add(Me.Label7)
        Me.SteelDataTabPage.Controls.Add(Me.YaoLaSteel)
        Me.SteelDataTabPage.Controls.Add(Me.BotAnchorSteel)
        Me.SteelDataTabPage.Controls.Add(Me.BotSteel)
        Me.SteelDataTabPage.Controls.Add(Me.Label5)
        Me.SteelDataTabPage.Controls.Add(Me.MTFullSteel)
        Me.SteelDataTabPage.Controls.Add(Me.JiaLiSteel)
        Me.SteelDataTabPage.Controls.Add(Me.RTFuSteel)
        Me.SteelDataTabPage.Controls.Add(Me.LTFuSteel)
        Me.SteelDataTabPage.Controls.Add(Me.Label3)
        Me.SteelDataTabPage.Controls.Add(Me.BBFullSteel)
        Me.SteelDataTabPage.Controls.Add(Me.BTFullSteel)
        Me.SteelDataTabPage.Controls.Add(Me.Label2)
        Me.SteelDataTabPage.Controls.Add(Me.TBFullSteel)
        Me.SteelDataTabPage.Controls.Add(Me.TTFullSteel)
        Me.SteelDataTabPage.Controls.Add(Me.Label8)
        Me.SteelDataTabPage.Controls.Add(Me.Label6)
        Me.SteelDataTabPage.Controls.Add(Me.Label4)
        Me.SteelDataTabPage.Controls.Add(Me.Label1)
        Me.SteelDataTabPage.ForeColor = System.Drawing.Color.Aqua
        Me.SteelDataTabPage.Location = New System.Drawing.Point(4, 21)
        Me.SteelDataTabPage.Name = "SteelDataTabPage"
        Me.SteelDataTabPage.Size = New System.Drawing.Size(456, 215)
        Me.SteelDataTabPage.TabIndex = 1
        Me.SteelDataTabPage.Text = "钢筋数据"
        Me.SteelDataTabPage.Visible = False
        '
        'lbTiShiSteel
        '
        Me.lbTiShiSteel.ForeColor = System.Drawing.Color.Red
        Me.lbTiShiSteel.Location = New System.Drawing.Point(0, 192)
        Me.lbTiShiSteel.Name = "lbTiShiSteel"
        Me.lbTiShiSteel.Size = New System.Drawing.Size(448, 16)
        Me.lbTiShiSteel.TabIndex = 64
        Me.lbTiShiSteel.Text = "当前是集中标注"
        '
        'txtRCiLiangW
        '
        Me.txtRCiLiangW.Location = New System.Drawing.Point(400, 152)
        Me.txtRCiLiangW.Name = "txtRCiLiangW"
        Me.txtRCiLiangW.Size = New System.Drawing.Size(40, 21)
        Me.txtRCiLiangW.TabIndex = 33
        Me.txtRCiLiangW.Text = "TextBox3"
        '
        'Label47
        '
        Me.Label47.Location = New System.Drawing.Point(360, 160)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(48, 16)
        Me.Label47.TabIndex = 63
        Me.Label47.Text = "次梁宽"
        '
        'txtRDiaoJin
        '
        Me.txtRDiaoJin.Location = New System.Drawing.Point(280, 152)
        Me.txtRDiaoJin.Name = "txtRDiaoJin"
        Me.txtRDiaoJin.Size = New System.Drawing.Size(72, 21)
        Me.txtRDiaoJin.TabIndex = 32
        Me.txtRDiaoJin.Text = "TextBox4"
        '
        'Label48
        '
        Me.Label48.Location = New System.Drawing.Point(224, 160)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(56, 16)
        Me.Label48.TabIndex = 61
        Me.Label48.Text = "次梁吊筋"
        '
        'txtLCiLiangW
        '
        Me.txtLCiLiangW.Location = New System.Drawing.Point(184, 152)
        Me.txtLCiLiangW.Name = "txtLCiLiangW"
        Me.txtLCiLiangW.Size = New System.Drawing.Size(40, 21)
        Me.txtLCiLiangW.TabIndex = 31
        Me.txtLCiLiangW.Text = "TextBox2"
        '
        'Label46
        '
        Me.Label46.Location = New System.Drawing.Point(144, 160)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(48, 16)
        Me.Label46.TabIndex = 59
        Me.Label46.Text = "次梁宽"
        '
        'txtLDiaoJin
        '
        Me.txtLDiaoJin.Location = New System.Drawing.Point(67, 152)
        Me.txtLDiaoJin.Name = "txtLDiaoJin"
        Me.txtLDiaoJin.Size = New System.Drawing.Size(72, 21)
        Me.txtLDiaoJin.TabIndex = 30
        Me.txtLDiaoJin.Text = "TextBox1"
        '
        'Label45
        '
        Me.Label45.Location = New System.Drawing.Point(16, 160)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(56, 16)
        Me.Label45.TabIndex = 57
        Me.Label45.Text = "次梁吊筋"
        '
        'RBFuSteel
        '
        Me.RBFuSteel.Location = New System.Drawing.Point(280, 80)
        Me.RBFuSteel.Name = "RBFuSteel"
        Me.RBFuSteel.Size = New System.Drawing.Size(160, 21)
        Me.RBFuSteel.TabIndex = 25
        Me.RBFuSteel.Text = "TextBox2"
        '
        'LBFuSteel
        '
        Me.LBFuSteel.Location = New System.Drawing.Point(67, 80)
        Me.LBFuSteel.Name = "LBFuSteel"
        Me.LBFuSteel.Size = New System.Drawing.Size(157, 21)
        Me.LBFuSteel.TabIndex = 22
        Me.LBFuSteel.Text = "TextBox1"
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(248, 88)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(32, 16)
        Me.Label27.TabIndex = 56
        Me.Label27.Text = "右端"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(2, 88)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(72, 16)
        Me.Label26.TabIndex = 55
        Me.Label26.Text = "下排负筋左"
        '
        'MBFullSteel
        '
        Me.MBFullSteel.Location = New System.Drawing.Point(280, 32)
        Me.MBFullSteel.Name = "MBFullSteel"
        Me.MBFullSteel.Size = New System.Drawing.Size(160, 21)
        Me.MBFullSteel.TabIndex = 19
        Me.MBFullSteel.Text = "TextBox25"
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(240, 40)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(40, 16)
        Me.Label23.TabIndex = 53
        Me.Label23.Text = "下排"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(248, 64)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(32, 16)
        Me.Label18.TabIndex = 52
        Me.Label18.Text = "右端"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(0, 40)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(16, 16)
        Me.Label15.TabIndex = 51
        Me.Label15.Text = "下排"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label15.Visible = False
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(248, 16)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(32, 16)
        Me.Label14.TabIndex = 50
        Me.Label14.Text = "下排"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(10, 40)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(56, 16)
        Me.Label7.TabIndex = 43
        Me.Label7.Text = "腰筋上排"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'YaoLaSteel
        '
        Me.YaoLaSteel.Location = New System.Drawing.Point(280, 128)
        Me.YaoLaSteel.Name = "YaoLaSteel"
        Me.YaoLaSteel.Size = New System.Drawing.Size(160, 21)
        Me.YaoLaSteel.TabIndex = 29
        Me.YaoLaSteel.Text = "TextBox11"
        '
        'BotAnchorSteel
        '
        Me.BotAnchorSteel.Location = New System.Drawing.Point(67, 104)
        Me.BotAnchorSteel.Name = "BotAnchorSteel"
        Me.BotAnchorSteel.Size = New System.Drawing.Size(157, 21)
        Me.BotAnchorSteel.TabIndex = 26
        Me.BotAnchorSteel.Text = "TextBox10"
        '
        'BotSteel
        '
        Me.BotSteel.Location = New System.Drawing.Point(67, 128)
        Me.BotSteel.Name = "BotSteel"
        Me.BotSteel.Size = New System.Drawing.Size(157, 21)
        Me.BotSteel.TabIndex = 28
        Me.BotSteel.Text = "TextBox9"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(2, 136)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(70, 16)
        Me.Label5.TabIndex = 37
        Me.Label5.Text = "不入支座筋"
        '
        'MTFullSteel
        '
        Me.MTFullSteel.Location = New System.Drawing.Point(67, 32)
        Me.MTFullSteel.Name = "MTFullSteel"
        Me.MTFullSteel.Size = New System.Drawing.Size(157, 21)
        Me.MTFullSteel.TabIndex = 18
        Me.MTFullSteel.Text = "TextBox8"
        '
        'JiaLiSteel
        '
        Me.JiaLiSteel.Location = New System.Drawing.Point(280, 104)
        Me.JiaLiSteel.Name = "JiaLiSteel"
        Me.JiaLiSteel.Size = New System.Drawing.Size(160, 21)
        Me.JiaLiSteel.TabIndex = 27
        Me.JiaLiSteel.Text = "TextBox7"
        '
        'RTFuSteel
        '
        Me.RTFuSteel.Location = New System.Drawing.Point(280, 56)
        Me.RTFuSteel.Name = "RTFuSteel"
        Me.RTFuSteel.Size = New System.Drawing.Size(160, 21)
        Me.RTFuSteel.TabIndex = 21
        Me.RTFuSteel.Text = "TextBox6"
        '
        'LTFuSteel
        '
        Me.LTFuSteel.Location = New System.Drawing.Point(67, 56)
        Me.LTFuSteel.Name = "LTFuSteel"
        Me.LTFuSteel.Size = New System.Drawing.Size(157, 21)
        Me.LTFuSteel.TabIndex = 20
        Me.LTFuSteel.Text = "TextBox5"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(2, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 16)
        Me.Label3.TabIndex = 31
        Me.Label3.Text = "上排负筋左"
        '
        'BBFullSteel
        '
        Me.BBFullSteel.Location = New System.Drawing.Point(0, 32)
        Me.BBFullSteel.Name = "BBFullSteel"
        Me.BBFullSteel.Size = New System.Drawing.Size(8, 21)
        Me.BBFullSteel.TabIndex = 17
        Me.BBFullSteel.Text = "TextBox4"
        Me.BBFullSteel.Visible = False
        '
        'BTFullSteel
        '
        Me.BTFullSteel.Location = New System.Drawing.Point(0, 32)
        Me.BTFullSteel.Name = "BTFullSteel"
        Me.BTFullSteel.Size = New System.Drawing.Size(8, 21)
        Me.BTFullSteel.TabIndex = 16
        Me.BTFullSteel.Text = "TextBox3"
        Me.BTFullSteel.Visible = False
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(0, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(16, 16)
        Me.Label2.TabIndex = 28
        Me.Label2.Text = "梁底通长筋"
        Me.Label2.Visible = False
        '
        'TBFullSteel
        '
        Me.TBFullSteel.Location = New System.Drawing.Point(280, 8)
        Me.TBFullSteel.Name = "TBFullSteel"
        Me.TBFullSteel.Size = New System.Drawing.Size(160, 21)
        Me.TBFullSteel.TabIndex = 15
        Me.TBFullSteel.Text = "TextBox2"
        '
        'TTFullSteel
        '
        Me.TTFullSteel.Location = New System.Drawing.Point(67, 8)
        Me.TTFullSteel.Name = "TTFullSteel"
        Me.TTFullSteel.Size = New System.Drawing.Size(157, 21)
        Me.TTFullSteel.TabIndex = 14
        Me.TTFullSteel.Text = "TextBox1"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(232, 136)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(48, 16)
        Me.Label8.TabIndex = 46
        Me.Label8.Text = "腰拉筋"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(2, 112)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(72, 16)
        Me.Label6.TabIndex = 40
        Me.Label6.Text = "梁底锚固筋"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(232, 112)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(48, 16)
        Me.Label4.TabIndex = 34
        Me.Label4.Text = "架立筋"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(4, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 15)
        Me.Label1.TabIndex = 26
        Me.Label1.Text = "梁顶通长筋"
        '
        'HookTabPage
        '
        Me.HookTabPage.BackColor = System.Drawing.SystemColors.ControlText
        Me.HookTabPage.Controls.Add(Me.CtlCompEdit)
        Me.HookTabPage.Controls.Add(Me.ButBrowse)
        Me.HookTabPage.Controls.Add(Me.ButCountHook)
        Me.HookTabPage.Controls.Add(Me.ButSelHookLib)
        Me.HookTabPage.Controls.Add(Me.HookGroupBox)
        Me.HookTabPage.Controls.Add(Me.lbTiShiHook)
        Me.HookTabPage.Location = New System.Drawing.Point(4, 21)
        Me.HookTabPage.Name = "HookTabPage"
        Me.HookTabPage.Size = New System.Drawing.Size(456, 215)
        Me.HookTabPage.TabIndex = 4
        Me.HookTabPage.Text = "截面类型"
        '
        'CtlCompEdit
        '
        Me.CtlCompEdit.BackColor = System.Drawing.SystemColors.Control
        Me.CtlCompEdit.iEditFlag = 1
        Me.CtlCompEdit.Location = New System.Drawing.Point(152, 0)
        Me.CtlCompEdit.Name = "CtlCompEdit"
        Me.CtlCompEdit.sHookLibName = ""
        Me.CtlCompEdit.Size = New System.Drawing.Size(280, 200)
        Me.CtlCompEdit.sLibDir = ""
        Me.CtlCompEdit.TabIndex = 66
        '
        'ButBrowse
        '
        Me.ButBrowse.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.ButBrowse.Location = New System.Drawing.Point(432, 136)
        Me.ButBrowse.Name = "ButBrowse"
        Me.ButBrowse.Size = New System.Drawing.Size(24, 64)
        Me.ButBrowse.TabIndex = 54
        Me.ButBrowse.Text = "浏览"
        '
        'ButCountHook
        '
        Me.ButCountHook.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButCountHook.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.ButCountHook.Location = New System.Drawing.Point(432, 72)
        Me.ButCountHook.Name = "ButCountHook"
        Me.ButCountHook.Size = New System.Drawing.Size(24, 64)
        Me.ButCountHook.TabIndex = 52
        Me.ButCountHook.Text = "计算"
        '
        'ButSelHookLib
        '
        Me.ButSelHookLib.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButSelHookLib.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.ButSelHookLib.Location = New System.Drawing.Point(432, 0)
        Me.ButSelHookLib.Name = "ButSelHookLib"
        Me.ButSelHookLib.Size = New System.Drawing.Size(24, 72)
        Me.ButSelHookLib.TabIndex = 51
        Me.ButSelHookLib.Text = "截面选择"
        '
        'HookGroupBox
        '
        Me.HookGroupBox.BackColor = System.Drawing.Color.DimGray
        Me.HookGroupBox.Controls.Add(Me.txtHookAdd)
        Me.HookGroupBox.Controls.Add(Me.HK1NumTxt)
        Me.HookGroupBox.Controls.Add(Me.GenShu1Lab)
        Me.HookGroupBox.Controls.Add(Me.HK2NumTxt)
        Me.HookGroupBox.Controls.Add(Me.GenShu2Lab)
        Me.HookGroupBox.Controls.Add(Me.Label9)
        Me.HookGroupBox.Controls.Add(Me.TBoxHookSteel)
        Me.HookGroupBox.Controls.Add(Me.HookVBar)
        Me.HookGroupBox.Controls.Add(Me.HkSteelControl2)
        Me.HookGroupBox.Controls.Add(Me.HkSteelControl1)
        Me.HookGroupBox.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.HookGroupBox.Location = New System.Drawing.Point(0, 0)
        Me.HookGroupBox.Name = "HookGroupBox"
        Me.HookGroupBox.Size = New System.Drawing.Size(152, 200)
        Me.HookGroupBox.TabIndex = 49
        Me.HookGroupBox.TabStop = False
        Me.HookGroupBox.Text = "设置箍筋"
        '
        'txtHookAdd
        '
        Me.txtHookAdd.Location = New System.Drawing.Point(118, 175)
        Me.txtHookAdd.Name = "txtHookAdd"
        Me.txtHookAdd.Size = New System.Drawing.Size(32, 21)
        Me.txtHookAdd.TabIndex = 13
        Me.txtHookAdd.Text = ""
        '
        'HK1NumTxt
        '
        Me.HK1NumTxt.BackColor = System.Drawing.SystemColors.MenuText
        Me.HK1NumTxt.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.HK1NumTxt.ForeColor = System.Drawing.Color.Red
        Me.HK1NumTxt.Location = New System.Drawing.Point(45, 79)
        Me.HK1NumTxt.Name = "HK1NumTxt"
        Me.HK1NumTxt.Size = New System.Drawing.Size(99, 14)
        Me.HK1NumTxt.TabIndex = 2
        Me.HK1NumTxt.Text = ""
        '
        'GenShu1Lab
        '
        Me.GenShu1Lab.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GenShu1Lab.BackColor = System.Drawing.Color.Black
        Me.GenShu1Lab.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GenShu1Lab.ForeColor = System.Drawing.Color.Aqua
        Me.GenShu1Lab.Location = New System.Drawing.Point(4, 79)
        Me.GenShu1Lab.Name = "GenShu1Lab"
        Me.GenShu1Lab.Size = New System.Drawing.Size(68, 14)
        Me.GenShu1Lab.TabIndex = 2
        Me.GenShu1Lab.Text = "根数 ="
        '
        'HK2NumTxt
        '
        Me.HK2NumTxt.BackColor = System.Drawing.SystemColors.MenuText
        Me.HK2NumTxt.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.HK2NumTxt.ForeColor = System.Drawing.Color.Red
        Me.HK2NumTxt.Location = New System.Drawing.Point(45, 159)
        Me.HK2NumTxt.Name = "HK2NumTxt"
        Me.HK2NumTxt.Size = New System.Drawing.Size(99, 14)
        Me.HK2NumTxt.TabIndex = 10
        Me.HK2NumTxt.Text = ""
        '
        'GenShu2Lab
        '
        Me.GenShu2Lab.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GenShu2Lab.BackColor = System.Drawing.Color.Black
        Me.GenShu2Lab.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GenShu2Lab.ForeColor = System.Drawing.Color.Aqua
        Me.GenShu2Lab.Location = New System.Drawing.Point(4, 159)
        Me.GenShu2Lab.Name = "GenShu2Lab"
        Me.GenShu2Lab.Size = New System.Drawing.Size(72, 14)
        Me.GenShu2Lab.TabIndex = 7
        Me.GenShu2Lab.Text = "根数 ="
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(6, 180)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(32, 16)
        Me.Label9.TabIndex = 4
        Me.Label9.Text = "类型"
        '
        'TBoxHookSteel
        '
        Me.TBoxHookSteel.Location = New System.Drawing.Point(38, 175)
        Me.TBoxHookSteel.Name = "TBoxHookSteel"
        Me.TBoxHookSteel.Size = New System.Drawing.Size(80, 21)
        Me.TBoxHookSteel.TabIndex = 1
        Me.TBoxHookSteel.Text = "TextBox1"
        '
        'HookVBar
        '
        Me.HookVBar.Location = New System.Drawing.Point(144, 8)
        Me.HookVBar.Minimum = 1
        Me.HookVBar.Name = "HookVBar"
        Me.HookVBar.Size = New System.Drawing.Size(8, 168)
        Me.HookVBar.TabIndex = 2
        Me.HookVBar.Value = 1
        '
        'HkSteelControl2
        '
        Me.HkSteelControl2.Location = New System.Drawing.Point(4, 96)
        Me.HkSteelControl2.Name = "HkSteelControl2"
        Me.HkSteelControl2.Size = New System.Drawing.Size(140, 72)
        Me.HkSteelControl2.TabIndex = 15
        '
        'HkSteelControl1
        '
        Me.HkSteelControl1.Location = New System.Drawing.Point(4, 17)
        Me.HkSteelControl1.Name = "HkSteelControl1"
        Me.HkSteelControl1.Size = New System.Drawing.Size(140, 72)
        Me.HkSteelControl1.TabIndex = 14
        '
        'lbTiShiHook
        '
        Me.lbTiShiHook.ForeColor = System.Drawing.Color.Red
        Me.lbTiShiHook.Location = New System.Drawing.Point(0, 202)
        Me.lbTiShiHook.Name = "lbTiShiHook"
        Me.lbTiShiHook.Size = New System.Drawing.Size(456, 16)
        Me.lbTiShiHook.TabIndex = 65
        Me.lbTiShiHook.Text = "集中标注：对箍筋、截面数据的修改全梁跨都有效"
        '
        'AppendTabPage
        '
        Me.AppendTabPage.BackColor = System.Drawing.SystemColors.ControlText
        Me.AppendTabPage.Controls.Add(Me.GBoxAppend)
        Me.AppendTabPage.Controls.Add(Me.GBoxAppendSteel)
        Me.AppendTabPage.Location = New System.Drawing.Point(4, 21)
        Me.AppendTabPage.Name = "AppendTabPage"
        Me.AppendTabPage.Size = New System.Drawing.Size(456, 215)
        Me.AppendTabPage.TabIndex = 3
        Me.AppendTabPage.Text = "附加筋"
        '
        'GBoxAppend
        '
        Me.GBoxAppend.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.GBoxAppend.Controls.Add(Me.ctlSteelAppend2)
        Me.GBoxAppend.Controls.Add(Me.ctlSteelAppend1)
        Me.GBoxAppend.Controls.Add(Me.Panel3)
        Me.GBoxAppend.Controls.Add(Me.Panel2)
        Me.GBoxAppend.Controls.Add(Me.VbarAppend)
        Me.GBoxAppend.ForeColor = System.Drawing.Color.Aqua
        Me.GBoxAppend.Location = New System.Drawing.Point(2, 4)
        Me.GBoxAppend.Name = "GBoxAppend"
        Me.GBoxAppend.Size = New System.Drawing.Size(308, 182)
        Me.GBoxAppend.TabIndex = 1
        Me.GBoxAppend.TabStop = False
        Me.GBoxAppend.Text = "附加筋"
        '
        'ctlSteelAppend2
        '
        Me.ctlSteelAppend2.Location = New System.Drawing.Point(4, 97)
        Me.ctlSteelAppend2.Name = "ctlSteelAppend2"
        Me.ctlSteelAppend2.Size = New System.Drawing.Size(196, 81)
        Me.ctlSteelAppend2.TabIndex = 8
        '
        'ctlSteelAppend1
        '
        Me.ctlSteelAppend1.Location = New System.Drawing.Point(4, 15)
        Me.ctlSteelAppend1.Name = "ctlSteelAppend1"
        Me.ctlSteelAppend1.Size = New System.Drawing.Size(196, 81)
        Me.ctlSteelAppend1.TabIndex = 7
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.SystemColors.ControlText
        Me.Panel3.Controls.Add(Me.CBoxEnd2)
        Me.Panel3.Controls.Add(Me.txtEndSpan2)
        Me.Panel3.Controls.Add(Me.Label42)
        Me.Panel3.Controls.Add(Me.CBoxSta2)
        Me.Panel3.Controls.Add(Me.txtStaSpan2)
        Me.Panel3.Controls.Add(Me.Label43)
        Me.Panel3.Controls.Add(Me.Label44)
        Me.Panel3.Controls.Add(Me.txtAppSteel2)
        Me.Panel3.Location = New System.Drawing.Point(200, 96)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(92, 84)
        Me.Panel3.TabIndex = 6
        '
        'CBoxEnd2
        '
        Me.CBoxEnd2.BackColor = System.Drawing.SystemColors.WindowFrame
        Me.CBoxEnd2.ForeColor = System.Drawing.Color.Aqua
        Me.CBoxEnd2.Items.AddRange(New Object() {"左", "右"})
        Me.CBoxEnd2.Location = New System.Drawing.Point(52, 56)
        Me.CBoxEnd2.Name = "CBoxEnd2"
        Me.CBoxEnd2.Size = New System.Drawing.Size(38, 20)
        Me.CBoxEnd2.TabIndex = 29
        Me.CBoxEnd2.Text = "右"
        '
        'txtEndSpan2
        '
        Me.txtEndSpan2.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.txtEndSpan2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtEndSpan2.ForeColor = System.Drawing.Color.Aqua
        Me.txtEndSpan2.Location = New System.Drawing.Point(28, 59)
        Me.txtEndSpan2.Name = "txtEndSpan2"
        Me.txtEndSpan2.Size = New System.Drawing.Size(24, 14)
        Me.txtEndSpan2.TabIndex = 25
        Me.txtEndSpan2.Text = ""
        Me.txtEndSpan2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label42
        '
        Me.Label42.Location = New System.Drawing.Point(0, 59)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(30, 14)
        Me.Label42.TabIndex = 10
        Me.Label42.Text = "尾跨"
        '
        'CBoxSta2
        '
        Me.CBoxSta2.BackColor = System.Drawing.SystemColors.WindowFrame
        Me.CBoxSta2.ForeColor = System.Drawing.Color.Aqua
        Me.CBoxSta2.Items.AddRange(New Object() {"左", "右"})
        Me.CBoxSta2.Location = New System.Drawing.Point(52, 30)
        Me.CBoxSta2.Name = "CBoxSta2"
        Me.CBoxSta2.Size = New System.Drawing.Size(38, 20)
        Me.CBoxSta2.TabIndex = 27
        Me.CBoxSta2.Text = "左"
        '
        'txtStaSpan2
        '
        Me.txtStaSpan2.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.txtStaSpan2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtStaSpan2.ForeColor = System.Drawing.Color.Aqua
        Me.txtStaSpan2.Location = New System.Drawing.Point(30, 33)
        Me.txtStaSpan2.Name = "txtStaSpan2"
        Me.txtStaSpan2.Size = New System.Drawing.Size(24, 14)
        Me.txtStaSpan2.TabIndex = 24
        Me.txtStaSpan2.Text = ""
        Me.txtStaSpan2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label43
        '
        Me.Label43.Location = New System.Drawing.Point(0, 33)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(32, 14)
        Me.Label43.TabIndex = 7
        Me.Label43.Text = "首跨"
        '
        'Label44
        '
        Me.Label44.Location = New System.Drawing.Point(0, 8)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(30, 14)
        Me.Label44.TabIndex = 6
        Me.Label44.Text = "类型"
        '
        'txtAppSteel2
        '
        Me.txtAppSteel2.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.txtAppSteel2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAppSteel2.ForeColor = System.Drawing.Color.Aqua
        Me.txtAppSteel2.Location = New System.Drawing.Point(30, 8)
        Me.txtAppSteel2.Name = "txtAppSteel2"
        Me.txtAppSteel2.Size = New System.Drawing.Size(58, 14)
        Me.txtAppSteel2.TabIndex = 23
        Me.txtAppSteel2.Text = ""
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.SystemColors.ControlText
        Me.Panel2.Controls.Add(Me.CBoxEnd1)
        Me.Panel2.Controls.Add(Me.txtEndSpan1)
        Me.Panel2.Controls.Add(Me.Label41)
        Me.Panel2.Controls.Add(Me.CBoxSta1)
        Me.Panel2.Controls.Add(Me.txtStaSpan1)
        Me.Panel2.Controls.Add(Me.Label25)
        Me.Panel2.Controls.Add(Me.Label24)
        Me.Panel2.Controls.Add(Me.txtAppSteel1)
        Me.Panel2.Location = New System.Drawing.Point(200, 14)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(92, 80)
        Me.Panel2.TabIndex = 5
        '
        'CBoxEnd1
        '
        Me.CBoxEnd1.BackColor = System.Drawing.SystemColors.WindowFrame
        Me.CBoxEnd1.ForeColor = System.Drawing.Color.Aqua
        Me.CBoxEnd1.Items.AddRange(New Object() {"左", "右"})
        Me.CBoxEnd1.Location = New System.Drawing.Point(52, 56)
        Me.CBoxEnd1.Name = "CBoxEnd1"
        Me.CBoxEnd1.Size = New System.Drawing.Size(38, 20)
        Me.CBoxEnd1.TabIndex = 24
        Me.CBoxEnd1.Text = "右"
        '
        'txtEndSpan1
        '
        Me.txtEndSpan1.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.txtEndSpan1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtEndSpan1.ForeColor = System.Drawing.Color.Aqua
        Me.txtEndSpan1.Location = New System.Drawing.Point(28, 59)
        Me.txtEndSpan1.Name = "txtEndSpan1"
        Me.txtEndSpan1.Size = New System.Drawing.Size(24, 14)
        Me.txtEndSpan1.TabIndex = 22
        Me.txtEndSpan1.Text = ""
        Me.txtEndSpan1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label41
        '
        Me.Label41.Location = New System.Drawing.Point(0, 59)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(30, 14)
        Me.Label41.TabIndex = 10
        Me.Label41.Text = "尾跨"
        '
        'CBoxSta1
        '
        Me.CBoxSta1.BackColor = System.Drawing.SystemColors.WindowFrame
        Me.CBoxSta1.ForeColor = System.Drawing.Color.Aqua
        Me.CBoxSta1.Items.AddRange(New Object() {"左", "右"})
        Me.CBoxSta1.Location = New System.Drawing.Point(52, 30)
        Me.CBoxSta1.Name = "CBoxSta1"
        Me.CBoxSta1.Size = New System.Drawing.Size(38, 20)
        Me.CBoxSta1.TabIndex = 22
        Me.CBoxSta1.Text = "左"
        '
        'txtStaSpan1
        '
        Me.txtStaSpan1.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.txtStaSpan1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtStaSpan1.ForeColor = System.Drawing.Color.Aqua
        Me.txtStaSpan1.Location = New System.Drawing.Point(30, 33)
        Me.txtStaSpan1.Name = "txtStaSpan1"
        Me.txtStaSpan1.Size = New System.Drawing.Size(24, 14)
        Me.txtStaSpan1.TabIndex = 21
        Me.txtStaSpan1.Text = ""
        Me.txtStaSpan1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(0, 33)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(32, 14)
        Me.Label25.TabIndex = 7
        Me.Label25.Text = "首跨"
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(0, 8)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(30, 14)
        Me.Label24.TabIndex = 6
        Me.Label24.Text = "类型"
        '
        'txtAppSteel1
        '
        Me.txtAppSteel1.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.txtAppSteel1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAppSteel1.ForeColor = System.Drawing.Color.Aqua
        Me.txtAppSteel1.Location = New System.Drawing.Point(30, 8)
        Me.txtAppSteel1.Name = "txtAppSteel1"
        Me.txtAppSteel1.Size = New System.Drawing.Size(58, 14)
        Me.txtAppSteel1.TabIndex = 20
        Me.txtAppSteel1.Text = ""
        '
        'VbarAppend
        '
        Me.VbarAppend.LargeChange = 1
        Me.VbarAppend.Location = New System.Drawing.Point(294, 12)
        Me.VbarAppend.Name = "VbarAppend"
        Me.VbarAppend.Size = New System.Drawing.Size(12, 166)
        Me.VbarAppend.TabIndex = 2
        '
        'GBoxAppendSteel
        '
        Me.GBoxAppendSteel.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.GBoxAppendSteel.Controls.Add(Me.ctlSteelSelAppend2)
        Me.GBoxAppendSteel.Controls.Add(Me.ctlSteelSelAppend1)
        Me.GBoxAppendSteel.Controls.Add(Me.VbarSelAppend)
        Me.GBoxAppendSteel.ForeColor = System.Drawing.Color.Aqua
        Me.GBoxAppendSteel.Location = New System.Drawing.Point(314, 4)
        Me.GBoxAppendSteel.Name = "GBoxAppendSteel"
        Me.GBoxAppendSteel.Size = New System.Drawing.Size(144, 182)
        Me.GBoxAppendSteel.TabIndex = 0
        Me.GBoxAppendSteel.TabStop = False
        Me.GBoxAppendSteel.Text = "选择附加筋"
        '
        'ctlSteelSelAppend2
        '
        Me.ctlSteelSelAppend2.Location = New System.Drawing.Point(4, 98)
        Me.ctlSteelSelAppend2.Name = "ctlSteelSelAppend2"
        Me.ctlSteelSelAppend2.Size = New System.Drawing.Size(126, 80)
        Me.ctlSteelSelAppend2.TabIndex = 9
        '
        'ctlSteelSelAppend1
        '
        Me.ctlSteelSelAppend1.Location = New System.Drawing.Point(4, 18)
        Me.ctlSteelSelAppend1.Name = "ctlSteelSelAppend1"
        Me.ctlSteelSelAppend1.Size = New System.Drawing.Size(126, 78)
        Me.ctlSteelSelAppend1.TabIndex = 8
        '
        'VbarSelAppend
        '
        Me.VbarSelAppend.LargeChange = 1
        Me.VbarSelAppend.Location = New System.Drawing.Point(134, 14)
        Me.VbarSelAppend.Name = "VbarSelAppend"
        Me.VbarSelAppend.Size = New System.Drawing.Size(8, 164)
        Me.VbarSelAppend.TabIndex = 2
        '
        'CountParaTabPage
        '
        Me.CountParaTabPage.BackColor = System.Drawing.SystemColors.ControlText
        Me.CountParaTabPage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.CountParaTabPage.Controls.Add(Me.lbTiShiCK)
        Me.CountParaTabPage.Controls.Add(Me.cboxHookAvg)
        Me.CountParaTabPage.Controls.Add(Me.CBoxAllHide)
        Me.CountParaTabPage.Controls.Add(Me.CBoxAllSel)
        Me.CountParaTabPage.Controls.Add(Me.CBoxHookAllJM)
        Me.CountParaTabPage.Controls.Add(Me.CBoxLtoRConnect)
        Me.CountParaTabPage.Controls.Add(Me.GroupBox1)
        Me.CountParaTabPage.ForeColor = System.Drawing.Color.Aqua
        Me.CountParaTabPage.Location = New System.Drawing.Point(4, 21)
        Me.CountParaTabPage.Name = "CountParaTabPage"
        Me.CountParaTabPage.Size = New System.Drawing.Size(456, 215)
        Me.CountParaTabPage.TabIndex = 2
        Me.CountParaTabPage.Text = "其他设置"
        Me.CountParaTabPage.Visible = False
        '
        'lbTiShiCK
        '
        Me.lbTiShiCK.ForeColor = System.Drawing.Color.Red
        Me.lbTiShiCK.Location = New System.Drawing.Point(0, 196)
        Me.lbTiShiCK.Name = "lbTiShiCK"
        Me.lbTiShiCK.Size = New System.Drawing.Size(466, 16)
        Me.lbTiShiCK.TabIndex = 90
        Me.lbTiShiCK.Text = "当前是集中标注"
        '
        'cboxHookAvg
        '
        Me.cboxHookAvg.Location = New System.Drawing.Point(264, 6)
        Me.cboxHookAvg.Name = "cboxHookAvg"
        Me.cboxHookAvg.Size = New System.Drawing.Size(136, 21)
        Me.cboxHookAvg.TabIndex = 49
        Me.cboxHookAvg.Text = "悬臂箍筋计算平均值"
        '
        'CBoxAllHide
        '
        Me.CBoxAllHide.Location = New System.Drawing.Point(144, 26)
        Me.CBoxAllHide.Name = "CBoxAllHide"
        Me.CBoxAllHide.Size = New System.Drawing.Size(112, 22)
        Me.CBoxAllHide.TabIndex = 48
        Me.CBoxAllHide.Text = "隐藏全部钢筋"
        '
        'CBoxAllSel
        '
        Me.CBoxAllSel.Location = New System.Drawing.Point(8, 24)
        Me.CBoxAllSel.Name = "CBoxAllSel"
        Me.CBoxAllSel.TabIndex = 47
        Me.CBoxAllSel.Text = "显示全部钢筋"
        '
        'CBoxHookAllJM
        '
        Me.CBoxHookAllJM.Location = New System.Drawing.Point(144, 5)
        Me.CBoxHookAllJM.Name = "CBoxHookAllJM"
        Me.CBoxHookAllJM.Size = New System.Drawing.Size(104, 19)
        Me.CBoxHookAllJM.TabIndex = 46
        Me.CBoxHookAllJM.Text = "箍筋全跨加密"
        '
        'CBoxLtoRConnect
        '
        Me.CBoxLtoRConnect.Location = New System.Drawing.Point(8, 0)
        Me.CBoxLtoRConnect.Name = "CBoxLtoRConnect"
        Me.CBoxLtoRConnect.Size = New System.Drawing.Size(112, 24)
        Me.CBoxLtoRConnect.TabIndex = 45
        Me.CBoxLtoRConnect.Text = "跨两端负筋拉通"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cboxShowCiLiang)
        Me.GroupBox1.Controls.Add(Me.CBoxBotSteel)
        Me.GroupBox1.Controls.Add(Me.CBoxBotAnchorSteel)
        Me.GroupBox1.Controls.Add(Me.CBoxJiaLiSteel)
        Me.GroupBox1.Controls.Add(Me.CBoxClsHookSteel)
        Me.GroupBox1.Controls.Add(Me.CBoxBotFuSteel)
        Me.GroupBox1.Controls.Add(Me.CBoxTopFuSteel)
        Me.GroupBox1.Controls.Add(Me.CBoxBBFullSteel)
        Me.GroupBox1.Controls.Add(Me.CBoxBTFullSteel)
        Me.GroupBox1.Controls.Add(Me.CBoxMBFullSteel)
        Me.GroupBox1.Controls.Add(Me.CBoxMTFullSteel)
        Me.GroupBox1.Controls.Add(Me.CBoxShowTBFullSteel)
        Me.GroupBox1.Controls.Add(Me.CBoxShowTTFullSteel)
        Me.GroupBox1.Location = New System.Drawing.Point(0, 48)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(448, 144)
        Me.GroupBox1.TabIndex = 44
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "显示钢筋"
        '
        'cboxShowCiLiang
        '
        Me.cboxShowCiLiang.Location = New System.Drawing.Point(265, 14)
        Me.cboxShowCiLiang.Name = "cboxShowCiLiang"
        Me.cboxShowCiLiang.Size = New System.Drawing.Size(88, 24)
        Me.cboxShowCiLiang.TabIndex = 12
        Me.cboxShowCiLiang.Text = "次梁吊筋"
        '
        'CBoxBotSteel
        '
        Me.CBoxBotSteel.Location = New System.Drawing.Point(144, 117)
        Me.CBoxBotSteel.Name = "CBoxBotSteel"
        Me.CBoxBotSteel.TabIndex = 11
        Me.CBoxBotSteel.Text = "不入支座钢筋"
        '
        'CBoxBotAnchorSteel
        '
        Me.CBoxBotAnchorSteel.Location = New System.Drawing.Point(8, 117)
        Me.CBoxBotAnchorSteel.Name = "CBoxBotAnchorSteel"
        Me.CBoxBotAnchorSteel.Size = New System.Drawing.Size(88, 24)
        Me.CBoxBotAnchorSteel.TabIndex = 10
        Me.CBoxBotAnchorSteel.Text = "梁底锚固筋"
        '
        'CBoxJiaLiSteel
        '
        Me.CBoxJiaLiSteel.Location = New System.Drawing.Point(144, 97)
        Me.CBoxJiaLiSteel.Name = "CBoxJiaLiSteel"
        Me.CBoxJiaLiSteel.Size = New System.Drawing.Size(88, 24)
        Me.CBoxJiaLiSteel.TabIndex = 9
        Me.CBoxJiaLiSteel.Text = "架立筋"
        '
        'CBoxClsHookSteel
        '
        Me.CBoxClsHookSteel.Location = New System.Drawing.Point(8, 97)
        Me.CBoxClsHookSteel.Name = "CBoxClsHookSteel"
        Me.CBoxClsHookSteel.Size = New System.Drawing.Size(80, 24)
        Me.CBoxClsHookSteel.TabIndex = 8
        Me.CBoxClsHookSteel.Text = "箍筋"
        '
        'CBoxBotFuSteel
        '
        Me.CBoxBotFuSteel.Location = New System.Drawing.Point(144, 75)
        Me.CBoxBotFuSteel.Name = "CBoxBotFuSteel"
        Me.CBoxBotFuSteel.Size = New System.Drawing.Size(112, 24)
        Me.CBoxBotFuSteel.TabIndex = 7
        Me.CBoxBotFuSteel.Text = "下排负筋"
        '
        'CBoxTopFuSteel
        '
        Me.CBoxTopFuSteel.Location = New System.Drawing.Point(8, 77)
        Me.CBoxTopFuSteel.Name = "CBoxTopFuSteel"
        Me.CBoxTopFuSteel.TabIndex = 6
        Me.CBoxTopFuSteel.Text = "上排负筋"
        '
        'CBoxBBFullSteel
        '
        Me.CBoxBBFullSteel.Location = New System.Drawing.Point(144, 55)
        Me.CBoxBBFullSteel.Name = "CBoxBBFullSteel"
        Me.CBoxBBFullSteel.Size = New System.Drawing.Size(112, 24)
        Me.CBoxBBFullSteel.TabIndex = 5
        Me.CBoxBBFullSteel.Text = "下排下部通长筋"
        Me.CBoxBBFullSteel.Visible = False
        '
        'CBoxBTFullSteel
        '
        Me.CBoxBTFullSteel.Location = New System.Drawing.Point(8, 56)
        Me.CBoxBTFullSteel.Name = "CBoxBTFullSteel"
        Me.CBoxBTFullSteel.Size = New System.Drawing.Size(136, 24)
        Me.CBoxBTFullSteel.TabIndex = 4
        Me.CBoxBTFullSteel.Text = "下排上部通长筋"
        Me.CBoxBTFullSteel.Visible = False
        '
        'CBoxMBFullSteel
        '
        Me.CBoxMBFullSteel.Location = New System.Drawing.Point(144, 34)
        Me.CBoxMBFullSteel.Name = "CBoxMBFullSteel"
        Me.CBoxMBFullSteel.Size = New System.Drawing.Size(112, 24)
        Me.CBoxMBFullSteel.TabIndex = 3
        Me.CBoxMBFullSteel.Text = "腰筋下部通长筋"
        '
        'CBoxMTFullSteel
        '
        Me.CBoxMTFullSteel.Location = New System.Drawing.Point(8, 34)
        Me.CBoxMTFullSteel.Name = "CBoxMTFullSteel"
        Me.CBoxMTFullSteel.Size = New System.Drawing.Size(136, 24)
        Me.CBoxMTFullSteel.TabIndex = 2
        Me.CBoxMTFullSteel.Text = "腰筋上部通长筋"
        '
        'CBoxShowTBFullSteel
        '
        Me.CBoxShowTBFullSteel.Location = New System.Drawing.Point(144, 14)
        Me.CBoxShowTBFullSteel.Name = "CBoxShowTBFullSteel"
        Me.CBoxShowTBFullSteel.Size = New System.Drawing.Size(112, 24)
        Me.CBoxShowTBFullSteel.TabIndex = 1
        Me.CBoxShowTBFullSteel.Text = "上排下部通长筋"
        '
        'CBoxShowTTFullSteel
        '
        Me.CBoxShowTTFullSteel.Location = New System.Drawing.Point(8, 14)
        Me.CBoxShowTTFullSteel.Name = "CBoxShowTTFullSteel"
        Me.CBoxShowTTFullSteel.Size = New System.Drawing.Size(136, 24)
        Me.CBoxShowTTFullSteel.TabIndex = 0
        Me.CBoxShowTTFullSteel.Text = "上排上部通长筋"
        '
        'TxtEditJH
        '
        Me.TxtEditJH.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtEditJH.Location = New System.Drawing.Point(112, 192)
        Me.TxtEditJH.Name = "TxtEditJH"
        Me.TxtEditJH.Size = New System.Drawing.Size(56, 21)
        Me.TxtEditJH.TabIndex = 3
        Me.TxtEditJH.Text = ""
        Me.TxtEditJH.Visible = False
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenMovePic, Me.MenuItem6, Me.MenAddLXB, Me.MenAddRXB, Me.MenuItem7, Me.MenCopyXB, Me.MenInsrtSpan, Me.MenuItem5, Me.MenDeleSpan, Me.MenuItem1, Me.MenuItem2, Me.MenSpanLab, Me.conMenReCountPara, Me.MenuItem9, Me.MenZoom, Me.MenReduce, Me.MenInit, Me.MenuItem11, Me.MenCountSteel})
        '
        'MenMovePic
        '
        Me.MenMovePic.Index = 0
        Me.MenMovePic.Shortcut = System.Windows.Forms.Shortcut.F4
        Me.MenMovePic.Text = "移动图形"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 1
        Me.MenuItem6.Text = "-"
        '
        'MenAddLXB
        '
        Me.MenAddLXB.Index = 2
        Me.MenAddLXB.Text = "添加左悬臂"
        '
        'MenAddRXB
        '
        Me.MenAddRXB.Index = 3
        Me.MenAddRXB.Text = "添加右悬臂"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 4
        Me.MenuItem7.Text = "-"
        '
        'MenCopyXB
        '
        Me.MenCopyXB.Index = 5
        Me.MenCopyXB.Text = "拷贝悬臂跨"
        '
        'MenInsrtSpan
        '
        Me.MenInsrtSpan.Index = 6
        Me.MenInsrtSpan.Text = "拷贝插入跨"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 7
        Me.MenuItem5.Text = "-"
        '
        'MenDeleSpan
        '
        Me.MenDeleSpan.Index = 8
        Me.MenDeleSpan.Text = "删除梁跨"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 9
        Me.MenuItem1.Text = "-"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 10
        Me.MenuItem2.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem3, Me.MenuItem4})
        Me.MenuItem2.Text = "显示模式"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 0
        Me.MenuItem3.Text = "固定比例"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 1
        Me.MenuItem4.Text = "实际比例"
        '
        'MenSpanLab
        '
        Me.MenSpanLab.Index = 11
        Me.MenSpanLab.Shortcut = System.Windows.Forms.Shortcut.F5
        Me.MenSpanLab.Text = "跨原位标注"
        '
        'conMenReCountPara
        '
        Me.conMenReCountPara.Index = 12
        Me.conMenReCountPara.Text = "参数重算"
        '
        'MenuItem9
        '
        Me.MenuItem9.Index = 13
        Me.MenuItem9.Text = "-"
        '
        'MenZoom
        '
        Me.MenZoom.Index = 14
        Me.MenZoom.Shortcut = System.Windows.Forms.Shortcut.F6
        Me.MenZoom.Text = "图形放大"
        '
        'MenReduce
        '
        Me.MenReduce.Index = 15
        Me.MenReduce.Shortcut = System.Windows.Forms.Shortcut.F7
        Me.MenReduce.Text = "图形缩小"
        '
        'MenInit
        '
        Me.MenInit.Index = 16
        Me.MenInit.Shortcut = System.Windows.Forms.Shortcut.F8
        Me.MenInit.Text = "图形恢复"
        '
        'MenuItem11
        '
        Me.MenuItem11.Index = 17
        Me.MenuItem11.Text = "-"
        '
        'MenCountSteel
        '
        Me.MenCountSteel.Index = 18
        Me.MenCountSteel.Text = "抽取钢筋"
        '
        'PanelData
        '
        Me.PanelData.BackColor = System.Drawing.SystemColors.ControlText
        Me.PanelData.Controls.Add(Me.txtBSteel)
        Me.PanelData.Controls.Add(Me.Label22)
        Me.PanelData.Controls.Add(Me.txtBAnSteel)
        Me.PanelData.Controls.Add(Me.Label21)
        Me.PanelData.Controls.Add(Me.txtYaoLa)
        Me.PanelData.Controls.Add(Me.Label20)
        Me.PanelData.Controls.Add(Me.Label19)
        Me.PanelData.Controls.Add(Me.txtBFuJin)
        Me.PanelData.Controls.Add(Me.txtTFuJin)
        Me.PanelData.Controls.Add(Me.Label17)
        Me.PanelData.Controls.Add(Me.txtYaoJin)
        Me.PanelData.Controls.Add(Me.Label16)
        Me.PanelData.Controls.Add(Me.txtJiaLi)
        Me.PanelData.Controls.Add(Me.Label13)
        Me.PanelData.Controls.Add(Me.txtTFull)
        Me.PanelData.Controls.Add(Me.Label12)
        Me.PanelData.Controls.Add(Me.txtHookType)
        Me.PanelData.Controls.Add(Me.Label11)
        Me.PanelData.Controls.Add(Me.Label10)
        Me.PanelData.Controls.Add(Me.txtSectHW)
        Me.PanelData.Location = New System.Drawing.Point(24, 32)
        Me.PanelData.Name = "PanelData"
        Me.PanelData.Size = New System.Drawing.Size(144, 160)
        Me.PanelData.TabIndex = 6
        Me.PanelData.Visible = False
        '
        'txtBSteel
        '
        Me.txtBSteel.BackColor = System.Drawing.Color.White
        Me.txtBSteel.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBSteel.ForeColor = System.Drawing.Color.Black
        Me.txtBSteel.Location = New System.Drawing.Point(64, 144)
        Me.txtBSteel.Name = "txtBSteel"
        Me.txtBSteel.Size = New System.Drawing.Size(80, 14)
        Me.txtBSteel.TabIndex = 9
        Me.txtBSteel.Text = ""
        '
        'Label22
        '
        Me.Label22.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.Aqua
        Me.Label22.Location = New System.Drawing.Point(0, 144)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(56, 15)
        Me.Label22.TabIndex = 53
        Me.Label22.Text = "不入座筋"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtBAnSteel
        '
        Me.txtBAnSteel.BackColor = System.Drawing.Color.White
        Me.txtBAnSteel.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBAnSteel.ForeColor = System.Drawing.Color.Black
        Me.txtBAnSteel.Location = New System.Drawing.Point(64, 128)
        Me.txtBAnSteel.Name = "txtBAnSteel"
        Me.txtBAnSteel.Size = New System.Drawing.Size(80, 14)
        Me.txtBAnSteel.TabIndex = 8
        Me.txtBAnSteel.Text = ""
        '
        'Label21
        '
        Me.Label21.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.Aqua
        Me.Label21.Location = New System.Drawing.Point(0, 128)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(56, 15)
        Me.Label21.TabIndex = 51
        Me.Label21.Text = "底锚固筋"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtYaoLa
        '
        Me.txtYaoLa.BackColor = System.Drawing.Color.White
        Me.txtYaoLa.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtYaoLa.ForeColor = System.Drawing.Color.Black
        Me.txtYaoLa.Location = New System.Drawing.Point(64, 112)
        Me.txtYaoLa.Name = "txtYaoLa"
        Me.txtYaoLa.Size = New System.Drawing.Size(88, 14)
        Me.txtYaoLa.TabIndex = 7
        Me.txtYaoLa.Text = ""
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.Aqua
        Me.Label20.Location = New System.Drawing.Point(0, 112)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(56, 15)
        Me.Label20.TabIndex = 49
        Me.Label20.Text = "腰拉筋"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.Aqua
        Me.Label19.Location = New System.Drawing.Point(0, 96)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(56, 15)
        Me.Label19.TabIndex = 48
        Me.Label19.Text = "下排负筋"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtBFuJin
        '
        Me.txtBFuJin.BackColor = System.Drawing.Color.White
        Me.txtBFuJin.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBFuJin.ForeColor = System.Drawing.Color.Black
        Me.txtBFuJin.Location = New System.Drawing.Point(64, 96)
        Me.txtBFuJin.Name = "txtBFuJin"
        Me.txtBFuJin.Size = New System.Drawing.Size(88, 14)
        Me.txtBFuJin.TabIndex = 6
        Me.txtBFuJin.Text = ""
        '
        'txtTFuJin
        '
        Me.txtTFuJin.BackColor = System.Drawing.Color.White
        Me.txtTFuJin.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTFuJin.ForeColor = System.Drawing.Color.Black
        Me.txtTFuJin.Location = New System.Drawing.Point(64, 80)
        Me.txtTFuJin.Name = "txtTFuJin"
        Me.txtTFuJin.Size = New System.Drawing.Size(88, 14)
        Me.txtTFuJin.TabIndex = 5
        Me.txtTFuJin.Text = ""
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.Aqua
        Me.Label17.Location = New System.Drawing.Point(0, 80)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(56, 15)
        Me.Label17.TabIndex = 45
        Me.Label17.Text = "上排负筋"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtYaoJin
        '
        Me.txtYaoJin.BackColor = System.Drawing.Color.White
        Me.txtYaoJin.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtYaoJin.ForeColor = System.Drawing.Color.Black
        Me.txtYaoJin.Location = New System.Drawing.Point(64, 64)
        Me.txtYaoJin.Name = "txtYaoJin"
        Me.txtYaoJin.Size = New System.Drawing.Size(88, 14)
        Me.txtYaoJin.TabIndex = 4
        Me.txtYaoJin.Text = ""
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.Aqua
        Me.Label16.Location = New System.Drawing.Point(0, 64)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(56, 15)
        Me.Label16.TabIndex = 43
        Me.Label16.Text = "腰筋"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtJiaLi
        '
        Me.txtJiaLi.BackColor = System.Drawing.Color.White
        Me.txtJiaLi.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtJiaLi.ForeColor = System.Drawing.Color.Black
        Me.txtJiaLi.Location = New System.Drawing.Point(64, 48)
        Me.txtJiaLi.Name = "txtJiaLi"
        Me.txtJiaLi.Size = New System.Drawing.Size(88, 14)
        Me.txtJiaLi.TabIndex = 3
        Me.txtJiaLi.Text = ""
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Aqua
        Me.Label13.Location = New System.Drawing.Point(0, 48)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(56, 15)
        Me.Label13.TabIndex = 41
        Me.Label13.Text = "架立筋"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTFull
        '
        Me.txtTFull.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtTFull.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTFull.ForeColor = System.Drawing.Color.Black
        Me.txtTFull.Location = New System.Drawing.Point(64, 32)
        Me.txtTFull.Name = "txtTFull"
        Me.txtTFull.Size = New System.Drawing.Size(88, 14)
        Me.txtTFull.TabIndex = 2
        Me.txtTFull.Text = ""
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Aqua
        Me.Label12.Location = New System.Drawing.Point(0, 32)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(56, 15)
        Me.Label12.TabIndex = 39
        Me.Label12.Text = "顶通长筋"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtHookType
        '
        Me.txtHookType.BackColor = System.Drawing.SystemColors.Control
        Me.txtHookType.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtHookType.Enabled = False
        Me.txtHookType.ForeColor = System.Drawing.Color.Black
        Me.txtHookType.Location = New System.Drawing.Point(64, 16)
        Me.txtHookType.Name = "txtHookType"
        Me.txtHookType.ReadOnly = True
        Me.txtHookType.Size = New System.Drawing.Size(88, 14)
        Me.txtHookType.TabIndex = 38
        Me.txtHookType.Text = ""
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Aqua
        Me.Label11.Location = New System.Drawing.Point(0, 16)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(56, 15)
        Me.Label11.TabIndex = 37
        Me.Label11.Text = "箍筋类型"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Aqua
        Me.Label10.Location = New System.Drawing.Point(0, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(56, 15)
        Me.Label10.TabIndex = 36
        Me.Label10.Text = "截面尺寸"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtSectHW
        '
        Me.txtSectHW.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtSectHW.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSectHW.ForeColor = System.Drawing.Color.Black
        Me.txtSectHW.Location = New System.Drawing.Point(64, 0)
        Me.txtSectHW.Name = "txtSectHW"
        Me.txtSectHW.Size = New System.Drawing.Size(80, 14)
        Me.txtSectHW.TabIndex = 1
        Me.txtSectHW.Text = ""
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Panel1.Location = New System.Drawing.Point(16, 32)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(3, 224)
        Me.Panel1.TabIndex = 7
        Me.Panel1.Visible = False
        '
        'PromptLabel
        '
        Me.PromptLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PromptLabel.AutoSize = True
        Me.PromptLabel.BackColor = System.Drawing.SystemColors.ControlText
        Me.PromptLabel.Location = New System.Drawing.Point(0, 392)
        Me.PromptLabel.Name = "PromptLabel"
        Me.PromptLabel.Size = New System.Drawing.Size(35, 17)
        Me.PromptLabel.TabIndex = 8
        Me.PromptLabel.Text = "Label"
        '
        'BeamControl
        '
        Me.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ContextMenu = Me.ContextMenu1
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.PanelData)
        Me.Controls.Add(Me.VScrollBar1)
        Me.Controls.Add(Me.TxtEditJH)
        Me.Controls.Add(Me.BeamDataTab)
        Me.Controls.Add(Me.HScrollBar1)
        Me.Controls.Add(Me.PromptLabel)
        Me.Name = "BeamControl"
        Me.Size = New System.Drawing.Size(752, 424)
        Me.BeamDataTab.ResumeLayout(False)
        Me.GeoDataTabPage.ResumeLayout(False)
        Me.SteelDataTabPage.ResumeLayout(False)
        Me.HookTabPage.ResumeLayout(False)
        Me.HookGroupBox.ResumeLayout(False)
        Me.AppendTabPage.ResumeLayout(False)
        Me.GBoxAppend.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.GBoxAppendSteel.ResumeLayout(False)
        Me.CountParaTabPage.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.PanelData.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
