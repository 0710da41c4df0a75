Partial Class WallControl
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.HScrollBar1 = New System.Windows.Forms.HScrollBar
        Me.VScrollBar1 = New System.Windows.Forms.VScrollBar
        Me.ctlTabWall = New System.Windows.Forms.TabControl
        Me.TabPageJH = New System.Windows.Forms.TabPage
        Me.lbTiShiJiHe = New System.Windows.Forms.Label
        Me.Label54 = New System.Windows.Forms.Label
        Me.txtHideColumW = New System.Windows.Forms.TextBox
        Me.txtHideBeamH = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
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
        Me.Label38 = New System.Windows.Forms.Label
        Me.txtSpanLen = New System.Windows.Forms.TextBox
        Me.txtDownBoardDeep = New System.Windows.Forms.TextBox
        Me.Label36 = New System.Windows.Forms.Label
        Me.txtTopBoardDeep = New System.Windows.Forms.TextBox
        Me.Label37 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.CountBaseSteel = New System.Windows.Forms.CheckBox
        Me.CountHollowDSteel = New System.Windows.Forms.CheckBox
        Me.CountBoardLevelSteel = New System.Windows.Forms.CheckBox
        Me.ShowLevelSteel = New System.Windows.Forms.CheckBox
        Me.ShowLengthwaysSteel = New System.Windows.Forms.CheckBox
        Me.txtDaJieJianDis = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.ComBoxDJNum = New System.Windows.Forms.ComboBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.TabPageSect = New System.Windows.Forms.TabPage
        Me.CtlCompEdit = New CompEditControl.ctlCompEdit
        Me.lbTiShiSect = New System.Windows.Forms.Label
        Me.txtLevelSteel = New System.Windows.Forms.TextBox
        Me.Label77 = New System.Windows.Forms.Label
        Me.Label39 = New System.Windows.Forms.Label
        Me.txtSectW = New System.Windows.Forms.TextBox
        Me.txtSectH = New System.Windows.Forms.TextBox
        Me.Label76 = New System.Windows.Forms.Label
        Me.Label75 = New System.Windows.Forms.Label
        Me.txtLengthwaysDis = New System.Windows.Forms.TextBox
        Me.txtLevelDis = New System.Windows.Forms.TextBox
        Me.txtLaSteel = New System.Windows.Forms.TextBox
        Me.butBrowse = New System.Windows.Forms.Button
        Me.butCountData = New System.Windows.Forms.Button
        Me.butSelSect = New System.Windows.Forms.Button
        Me.txtBaseAnchorLen = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtTopAnchorLen = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtLengthwaysSteel = New System.Windows.Forms.TextBox
        Me.Label40 = New System.Windows.Forms.Label
        Me.Label74 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.TabPagePanel = New System.Windows.Forms.TabPage
        Me.Label73 = New System.Windows.Forms.Label
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Label70 = New System.Windows.Forms.Label
        Me.Label69 = New System.Windows.Forms.Label
        Me.Label68 = New System.Windows.Forms.Label
        Me.Label67 = New System.Windows.Forms.Label
        Me.Label72 = New System.Windows.Forms.Label
        Me.Label71 = New System.Windows.Forms.Label
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label66 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label65 = New System.Windows.Forms.Label
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.txtHollow2DisD = New System.Windows.Forms.TextBox
        Me.txtHollow1DisD = New System.Windows.Forms.TextBox
        Me.txtHollow2DisL = New System.Windows.Forms.TextBox
        Me.txtHollow1DisL = New System.Windows.Forms.TextBox
        Me.Label64 = New System.Windows.Forms.Label
        Me.Label63 = New System.Windows.Forms.Label
        Me.Label62 = New System.Windows.Forms.Label
        Me.Label61 = New System.Windows.Forms.Label
        Me.Label60 = New System.Windows.Forms.Label
        Me.Label59 = New System.Windows.Forms.Label
        Me.Label58 = New System.Windows.Forms.Label
        Me.Label57 = New System.Windows.Forms.Label
        Me.Label56 = New System.Windows.Forms.Label
        Me.Label55 = New System.Windows.Forms.Label
        Me.txtHollow2H = New System.Windows.Forms.TextBox
        Me.txtHollow1H = New System.Windows.Forms.TextBox
        Me.txtHollow2W = New System.Windows.Forms.TextBox
        Me.txtHollow1W = New System.Windows.Forms.TextBox
        Me.picWallPlan = New System.Windows.Forms.PictureBox
        Me.TabPageSteel = New System.Windows.Forms.TabPage
        Me.lbTiShiSteel = New System.Windows.Forms.Label
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.vsbarLevelR = New System.Windows.Forms.VScrollBar
        Me.labLRNo2 = New System.Windows.Forms.Label
        Me.labLRNo3 = New System.Windows.Forms.Label
        Me.labLRNo1 = New System.Windows.Forms.Label
        Me.txtLevelCodeR1 = New System.Windows.Forms.TextBox
        Me.labLevelR1 = New System.Windows.Forms.Label
        Me.txtLevelCodeR3 = New System.Windows.Forms.TextBox
        Me.labLevelR3 = New System.Windows.Forms.Label
        Me.txtLevelCodeR2 = New System.Windows.Forms.TextBox
        Me.labLevelR2 = New System.Windows.Forms.Label
        Me.txtSteelLevelR2 = New System.Windows.Forms.TextBox
        Me.txtSteelLevelR3 = New System.Windows.Forms.TextBox
        Me.ctlSteelLevelR3 = New SteelProject.SteelControl
        Me.ctlSteelLevelR2 = New SteelProject.SteelControl
        Me.ctlSteelLevelR1 = New SteelProject.SteelControl
        Me.txtBoundLevelR3 = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.txtBoundLevelR2 = New System.Windows.Forms.TextBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.txtBoundLevelR1 = New System.Windows.Forms.TextBox
        Me.txtSteelLevelR1 = New System.Windows.Forms.TextBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.vsbarLevelL = New System.Windows.Forms.VScrollBar
        Me.labLLNo3 = New System.Windows.Forms.Label
        Me.labLLNo2 = New System.Windows.Forms.Label
        Me.labLLNo1 = New System.Windows.Forms.Label
        Me.txtLevelCodeL1 = New System.Windows.Forms.TextBox
        Me.labLevelL1 = New System.Windows.Forms.Label
        Me.txtLevelCodeL2 = New System.Windows.Forms.TextBox
        Me.labLevelL2 = New System.Windows.Forms.Label
        Me.txtLevelCodeL3 = New System.Windows.Forms.TextBox
        Me.labLevelL3 = New System.Windows.Forms.Label
        Me.txtSteelLevelL3 = New System.Windows.Forms.TextBox
        Me.ctlSteelLevelL3 = New SteelProject.SteelControl
        Me.ctlSteelLevelL2 = New SteelProject.SteelControl
        Me.ctlSteelLevelL1 = New SteelProject.SteelControl
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtBoundLevelL1 = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtSteelLevelL1 = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.txtBoundLevelL2 = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.txtSteelLevelL2 = New System.Windows.Forms.TextBox
        Me.txtBoundLevelL3 = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.vsbarLevel = New System.Windows.Forms.VScrollBar
        Me.labLNo3 = New System.Windows.Forms.Label
        Me.labLNo2 = New System.Windows.Forms.Label
        Me.labLNo1 = New System.Windows.Forms.Label
        Me.txtLevelCode1 = New System.Windows.Forms.TextBox
        Me.labLevel1 = New System.Windows.Forms.Label
        Me.txtLevelCode3 = New System.Windows.Forms.TextBox
        Me.labLevel3 = New System.Windows.Forms.Label
        Me.txtLevelCode2 = New System.Windows.Forms.TextBox
        Me.labLevel2 = New System.Windows.Forms.Label
        Me.txtSteelLevel3 = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtBoundLevel1 = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtSteelLevel2 = New System.Windows.Forms.TextBox
        Me.ctlSteelLevel3 = New SteelProject.SteelControl
        Me.ctlSteelLevel2 = New SteelProject.SteelControl
        Me.ctlSteelLevel1 = New SteelProject.SteelControl
        Me.txtSteelLevel1 = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtBoundLevel2 = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtBoundLevel3 = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.vsbarLengthwaysT = New System.Windows.Forms.VScrollBar
        Me.labSTNo3 = New System.Windows.Forms.Label
        Me.labSTNo2 = New System.Windows.Forms.Label
        Me.labSTNo1 = New System.Windows.Forms.Label
        Me.txtLengthwaysCodeT1 = New System.Windows.Forms.TextBox
        Me.labLengthwaysT1 = New System.Windows.Forms.Label
        Me.txtLengthwaysCodeT3 = New System.Windows.Forms.TextBox
        Me.labLengthwaysT3 = New System.Windows.Forms.Label
        Me.txtLengthwaysCodeT2 = New System.Windows.Forms.TextBox
        Me.labLengthwaysT2 = New System.Windows.Forms.Label
        Me.txtSteellengthwaysT3 = New System.Windows.Forms.TextBox
        Me.ctlSteelLengthwaysT3 = New SteelProject.SteelControl
        Me.ctlSteelLengthwaysT2 = New SteelProject.SteelControl
        Me.ctlSteelLengthwaysT1 = New SteelProject.SteelControl
        Me.Label42 = New System.Windows.Forms.Label
        Me.txtBoundLengthwaysT1 = New System.Windows.Forms.TextBox
        Me.Label43 = New System.Windows.Forms.Label
        Me.txtSteellengthwaysT1 = New System.Windows.Forms.TextBox
        Me.Label44 = New System.Windows.Forms.Label
        Me.txtBoundLengthwaysT2 = New System.Windows.Forms.TextBox
        Me.Label45 = New System.Windows.Forms.Label
        Me.txtSteellengthwaysT2 = New System.Windows.Forms.TextBox
        Me.txtBoundLengthwaysT3 = New System.Windows.Forms.TextBox
        Me.Label46 = New System.Windows.Forms.Label
        Me.Label47 = New System.Windows.Forms.Label
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.vsbarLengthways = New System.Windows.Forms.VScrollBar
        Me.labSNo1 = New System.Windows.Forms.Label
        Me.labSNo3 = New System.Windows.Forms.Label
        Me.labSNo2 = New System.Windows.Forms.Label
        Me.txtLengthwaysCode3 = New System.Windows.Forms.TextBox
        Me.labLengthways3 = New System.Windows.Forms.Label
        Me.txtLengthwaysCode2 = New System.Windows.Forms.TextBox
        Me.labLengthways2 = New System.Windows.Forms.Label
        Me.txtLengthwaysCode1 = New System.Windows.Forms.TextBox
        Me.labLengthways1 = New System.Windows.Forms.Label
        Me.txtSteellengthways3 = New System.Windows.Forms.TextBox
        Me.Label48 = New System.Windows.Forms.Label
        Me.txtBoundLengthways1 = New System.Windows.Forms.TextBox
        Me.Label49 = New System.Windows.Forms.Label
        Me.txtSteellengthways2 = New System.Windows.Forms.TextBox
        Me.ctlSteelLengthways3 = New SteelProject.SteelControl
        Me.ctlSteelLengthways2 = New SteelProject.SteelControl
        Me.ctlSteelLengthways1 = New SteelProject.SteelControl
        Me.txtSteellengthways1 = New System.Windows.Forms.TextBox
        Me.Label50 = New System.Windows.Forms.Label
        Me.Label51 = New System.Windows.Forms.Label
        Me.txtBoundLengthways2 = New System.Windows.Forms.TextBox
        Me.Label52 = New System.Windows.Forms.Label
        Me.txtBoundLengthways3 = New System.Windows.Forms.TextBox
        Me.Label53 = New System.Windows.Forms.Label
        Me.Label78 = New System.Windows.Forms.Label
        Me.Label79 = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.vsbarLengthwaysD = New System.Windows.Forms.VScrollBar
        Me.labSDNo2 = New System.Windows.Forms.Label
        Me.labSDNo3 = New System.Windows.Forms.Label
        Me.labSDNo1 = New System.Windows.Forms.Label
        Me.txtLengthwaysCodeD1 = New System.Windows.Forms.TextBox
        Me.labLengthwaysD1 = New System.Windows.Forms.Label
        Me.txtLengthwaysCodeD3 = New System.Windows.Forms.TextBox
        Me.labLengthwaysD3 = New System.Windows.Forms.Label
        Me.txtLengthwaysCodeD2 = New System.Windows.Forms.TextBox
        Me.labLengthwaysD2 = New System.Windows.Forms.Label
        Me.txtSteellengthwaysD2 = New System.Windows.Forms.TextBox
        Me.txtSteellengthwaysD3 = New System.Windows.Forms.TextBox
        Me.ctlSteelLengthwaysD3 = New SteelProject.SteelControl
        Me.ctlSteelLengthwaysD2 = New SteelProject.SteelControl
        Me.ctlSteelLengthwaysD1 = New SteelProject.SteelControl
        Me.txtBoundLengthwaysD3 = New System.Windows.Forms.TextBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.txtBoundLengthwaysD2 = New System.Windows.Forms.TextBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.txtBoundLengthwaysD1 = New System.Windows.Forms.TextBox
        Me.txtSteellengthwaysD1 = New System.Windows.Forms.TextBox
        Me.Label35 = New System.Windows.Forms.Label
        Me.Label41 = New System.Windows.Forms.Label
        Me.PromptLabel = New System.Windows.Forms.Label
        Me.txtEditWall = New System.Windows.Forms.TextBox
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.ConMenMovePic = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.conMenCopy = New System.Windows.Forms.MenuItem
        Me.conMenDel = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.conMenDefSize = New System.Windows.Forms.MenuItem
        Me.conMenCiCunSize = New System.Windows.Forms.MenuItem
        Me.conMenShowAllData = New System.Windows.Forms.MenuItem
        Me.conMenCountPara = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.conMenZoom = New System.Windows.Forms.MenuItem
        Me.conMenReduce = New System.Windows.Forms.MenuItem
        Me.conMeninit = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.ConMenCountType = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.conMenCountSteel = New System.Windows.Forms.MenuItem
        Me.ctlTabWall.SuspendLayout()
        Me.TabPageJH.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPageSect.SuspendLayout()
        Me.TabPagePanel.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.TabPageSteel.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.SuspendLayout()
        '
        'HScrollBar1
        '
        Me.HScrollBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.HScrollBar1.Location = New System.Drawing.Point(0, 464)
        Me.HScrollBar1.Name = "HScrollBar1"
        Me.HScrollBar1.Size = New System.Drawing.Size(1008, 16)
        Me.HScrollBar1.TabIndex = 0
        '
        'VScrollBar1
        '
        Me.VScrollBar1.Dock = System.Windows.Forms.DockStyle.Right
        Me.VScrollBar1.Location = New System.Drawing.Point(992, 0)
        Me.VScrollBar1.Name = "VScrollBar1"
        Me.VScrollBar1.Size = New System.Drawing.Size(16, 464)
        Me.VScrollBar1.TabIndex = 1
        '
        'ctlTabWall
        '
        Me.ctlTabWall.Controls.Add(Me.TabPageJH)
        Me.ctlTabWall.Controls.Add(Me.TabPagePanel)
        Me.ctlTabWall.Controls.Add(Me.TabPageSect)
        Me.ctlTabWall.Controls.Add(Me.TabPageSteel)
        Me.ctlTabWall.Location = New System.Drawing.Point(136, 8)
        Me.ctlTabWall.Name = "ctlTabWall"
        Me.ctlTabWall.SelectedIndex = 0
        Me.ctlTabWall.Size = New System.Drawing.Size(568, 400)
        Me.ctlTabWall.TabIndex = 16
        '
        'TabPageJH
        '
        Me.TabPageJH.BackColor = System.Drawing.SystemColors.ControlText
        Me.TabPageJH.Controls.Add(Me.lbTiShiJiHe)
        Me.TabPageJH.Controls.Add(Me.Label54)
        Me.TabPageJH.Controls.Add(Me.txtHideColumW)
        Me.TabPageJH.Controls.Add(Me.txtHideBeamH)
        Me.TabPageJH.Controls.Add(Me.Label4)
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
        Me.TabPageJH.Controls.Add(Me.Label38)
        Me.TabPageJH.Controls.Add(Me.txtSpanLen)
        Me.TabPageJH.Controls.Add(Me.txtDownBoardDeep)
        Me.TabPageJH.Controls.Add(Me.Label36)
        Me.TabPageJH.Controls.Add(Me.txtTopBoardDeep)
        Me.TabPageJH.Controls.Add(Me.Label37)
        Me.TabPageJH.Controls.Add(Me.Label10)
        Me.TabPageJH.Controls.Add(Me.Label11)
        Me.TabPageJH.Controls.Add(Me.GroupBox1)
        Me.TabPageJH.Location = New System.Drawing.Point(4, 21)
        Me.TabPageJH.Name = "TabPageJH"
        Me.TabPageJH.Size = New System.Drawing.Size(560, 375)
        Me.TabPageJH.TabIndex = 0
        Me.TabPageJH.Text = "几何尺寸"
        '
        'lbTiShiJiHe
        '
        Me.lbTiShiJiHe.ForeColor = System.Drawing.Color.Red
        Me.lbTiShiJiHe.Location = New System.Drawing.Point(8, 352)
        Me.lbTiShiJiHe.Name = "lbTiShiJiHe"
        Me.lbTiShiJiHe.Size = New System.Drawing.Size(544, 16)
        Me.lbTiShiJiHe.TabIndex = 104
        Me.lbTiShiJiHe.Text = "当前为集中标注:"
        '
        'Label54
        '
        Me.Label54.Enabled = False
        Me.Label54.ForeColor = System.Drawing.Color.Aqua
        Me.Label54.Location = New System.Drawing.Point(200, 120)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(80, 16)
        Me.Label54.TabIndex = 103
        Me.Label54.Text = "暗柱宽度(合)"
        '
        'txtHideColumW
        '
        Me.txtHideColumW.Enabled = False
        Me.txtHideColumW.Location = New System.Drawing.Point(280, 112)
        Me.txtHideColumW.Name = "txtHideColumW"
        Me.txtHideColumW.Size = New System.Drawing.Size(96, 21)
        Me.txtHideColumW.TabIndex = 15
        Me.txtHideColumW.Text = "txtHideColumW"
        '
        'txtHideBeamH
        '
        Me.txtHideBeamH.Enabled = False
        Me.txtHideBeamH.Location = New System.Drawing.Point(96, 112)
        Me.txtHideBeamH.Name = "txtHideBeamH"
        Me.txtHideBeamH.Size = New System.Drawing.Size(96, 21)
        Me.txtHideBeamH.TabIndex = 14
        Me.txtHideBeamH.Text = "txtHideBeamH"
        '
        'Label4
        '
        Me.Label4.Enabled = False
        Me.Label4.ForeColor = System.Drawing.Color.Aqua
        Me.Label4.Location = New System.Drawing.Point(16, 120)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 16)
        Me.Label4.TabIndex = 101
        Me.Label4.Text = "暗梁高度(合)"
        '
        'ComBoxDNode
        '
        Me.ComBoxDNode.Location = New System.Drawing.Point(280, 152)
        Me.ComBoxDNode.Name = "ComBoxDNode"
        Me.ComBoxDNode.Size = New System.Drawing.Size(96, 20)
        Me.ComBoxDNode.TabIndex = 17
        '
        'ComBoxTNode
        '
        Me.ComBoxTNode.Location = New System.Drawing.Point(96, 152)
        Me.ComBoxTNode.Name = "ComBoxTNode"
        Me.ComBoxTNode.Size = New System.Drawing.Size(96, 20)
        Me.ComBoxTNode.TabIndex = 16
        '
        'txtDownDaJieLen
        '
        Me.txtDownDaJieLen.Location = New System.Drawing.Point(96, 80)
        Me.txtDownDaJieLen.Name = "txtDownDaJieLen"
        Me.txtDownDaJieLen.Size = New System.Drawing.Size(96, 21)
        Me.txtDownDaJieLen.TabIndex = 11
        Me.txtDownDaJieLen.Text = "lDownDaJieLen"
        '
        'Label30
        '
        Me.Label30.ForeColor = System.Drawing.Color.Aqua
        Me.Label30.Location = New System.Drawing.Point(200, 88)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(80, 16)
        Me.Label30.TabIndex = 83
        Me.Label30.Text = "下端搭接位置"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label31
        '
        Me.Label31.ForeColor = System.Drawing.Color.Aqua
        Me.Label31.Location = New System.Drawing.Point(24, 88)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(72, 16)
        Me.Label31.TabIndex = 82
        Me.Label31.Text = "下端搭接长"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtDownDaJieDis
        '
        Me.txtDownDaJieDis.Location = New System.Drawing.Point(280, 80)
        Me.txtDownDaJieDis.Name = "txtDownDaJieDis"
        Me.txtDownDaJieDis.Size = New System.Drawing.Size(96, 21)
        Me.txtDownDaJieDis.TabIndex = 12
        Me.txtDownDaJieDis.Text = "lDownDaJieDis"
        '
        'txtTopDaJieLen
        '
        Me.txtTopDaJieLen.Location = New System.Drawing.Point(280, 48)
        Me.txtTopDaJieLen.Name = "txtTopDaJieLen"
        Me.txtTopDaJieLen.Size = New System.Drawing.Size(96, 21)
        Me.txtTopDaJieLen.TabIndex = 9
        Me.txtTopDaJieLen.Text = "lTopDaJieLen"
        '
        'txtTopDaJieDis
        '
        Me.txtTopDaJieDis.Location = New System.Drawing.Point(456, 48)
        Me.txtTopDaJieDis.Name = "txtTopDaJieDis"
        Me.txtTopDaJieDis.Size = New System.Drawing.Size(88, 21)
        Me.txtTopDaJieDis.TabIndex = 10
        Me.txtTopDaJieDis.Text = "lTopDaJiedis"
        '
        'Label32
        '
        Me.Label32.ForeColor = System.Drawing.Color.Aqua
        Me.Label32.Location = New System.Drawing.Point(360, 56)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(90, 16)
        Me.Label32.TabIndex = 79
        Me.Label32.Text = "上端搭接位置"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label33
        '
        Me.Label33.ForeColor = System.Drawing.Color.Aqua
        Me.Label33.Location = New System.Drawing.Point(208, 56)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(72, 16)
        Me.Label33.TabIndex = 78
        Me.Label33.Text = "上端搭接长"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label38
        '
        Me.Label38.ForeColor = System.Drawing.Color.Aqua
        Me.Label38.Location = New System.Drawing.Point(16, 24)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(80, 16)
        Me.Label38.TabIndex = 71
        Me.Label38.Text = "墙层高(mm)"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtSpanLen
        '
        Me.txtSpanLen.Location = New System.Drawing.Point(96, 16)
        Me.txtSpanLen.Name = "txtSpanLen"
        Me.txtSpanLen.Size = New System.Drawing.Size(96, 21)
        Me.txtSpanLen.TabIndex = 5
        Me.txtSpanLen.Text = "SpanLen"
        '
        'txtDownBoardDeep
        '
        Me.txtDownBoardDeep.Location = New System.Drawing.Point(96, 48)
        Me.txtDownBoardDeep.Name = "txtDownBoardDeep"
        Me.txtDownBoardDeep.Size = New System.Drawing.Size(96, 21)
        Me.txtDownBoardDeep.TabIndex = 8
        Me.txtDownBoardDeep.Text = "lDownBoardDeep"
        '
        'Label36
        '
        Me.Label36.ForeColor = System.Drawing.Color.Aqua
        Me.Label36.Location = New System.Drawing.Point(0, 56)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(94, 16)
        Me.Label36.TabIndex = 69
        Me.Label36.Text = "下端基础高(mm)"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTopBoardDeep
        '
        Me.txtTopBoardDeep.Location = New System.Drawing.Point(456, 80)
        Me.txtTopBoardDeep.Name = "txtTopBoardDeep"
        Me.txtTopBoardDeep.Size = New System.Drawing.Size(88, 21)
        Me.txtTopBoardDeep.TabIndex = 13
        Me.txtTopBoardDeep.Text = "lTopBoardDeep"
        '
        'Label37
        '
        Me.Label37.ForeColor = System.Drawing.Color.Aqua
        Me.Label37.Location = New System.Drawing.Point(360, 88)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(96, 16)
        Me.Label37.TabIndex = 68
        Me.Label37.Text = "上端板厚(mm)"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.ForeColor = System.Drawing.Color.Aqua
        Me.Label10.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label10.Location = New System.Drawing.Point(32, 160)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(66, 18)
        Me.Label10.TabIndex = 86
        Me.Label10.Text = "墙上端类型"
        '
        'Label11
        '
        Me.Label11.ForeColor = System.Drawing.Color.Aqua
        Me.Label11.Location = New System.Drawing.Point(216, 160)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(66, 16)
        Me.Label11.TabIndex = 87
        Me.Label11.Text = "墙下端类型"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.CountBaseSteel)
        Me.GroupBox1.Controls.Add(Me.CountHollowDSteel)
        Me.GroupBox1.Controls.Add(Me.CountBoardLevelSteel)
        Me.GroupBox1.Controls.Add(Me.ShowLevelSteel)
        Me.GroupBox1.Controls.Add(Me.ShowLengthwaysSteel)
        Me.GroupBox1.Controls.Add(Me.txtDaJieJianDis)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.ComBoxDJNum)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBox1.Location = New System.Drawing.Point(8, 184)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(544, 136)
        Me.GroupBox1.TabIndex = 96
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "设置数据"
        '
        'CountBaseSteel
        '
        Me.CountBaseSteel.Enabled = False
        Me.CountBaseSteel.ForeColor = System.Drawing.Color.Aqua
        Me.CountBaseSteel.Location = New System.Drawing.Point(24, 80)
        Me.CountBaseSteel.Name = "CountBaseSteel"
        Me.CountBaseSteel.Size = New System.Drawing.Size(152, 24)
        Me.CountBaseSteel.TabIndex = 97
        Me.CountBaseSteel.Text = "计算基础内插筋"
        '
        'CountHollowDSteel
        '
        Me.CountHollowDSteel.ForeColor = System.Drawing.Color.Aqua
        Me.CountHollowDSteel.Location = New System.Drawing.Point(384, 64)
        Me.CountHollowDSteel.Name = "CountHollowDSteel"
        Me.CountHollowDSteel.Size = New System.Drawing.Size(136, 24)
        Me.CountHollowDSteel.TabIndex = 96
        Me.CountHollowDSteel.Text = "洞口下端是砖墙结构"
        '
        'CountBoardLevelSteel
        '
        Me.CountBoardLevelSteel.ForeColor = System.Drawing.Color.Aqua
        Me.CountBoardLevelSteel.Location = New System.Drawing.Point(24, 48)
        Me.CountBoardLevelSteel.Name = "CountBoardLevelSteel"
        Me.CountBoardLevelSteel.Size = New System.Drawing.Size(152, 24)
        Me.CountBoardLevelSteel.TabIndex = 95
        Me.CountBoardLevelSteel.Text = "计算墙上端板内水平筋"
        '
        'ShowLevelSteel
        '
        Me.ShowLevelSteel.ForeColor = System.Drawing.Color.Aqua
        Me.ShowLevelSteel.Location = New System.Drawing.Point(24, 112)
        Me.ShowLevelSteel.Name = "ShowLevelSteel"
        Me.ShowLevelSteel.Size = New System.Drawing.Size(144, 16)
        Me.ShowLevelSteel.TabIndex = 91
        Me.ShowLevelSteel.Text = "显示水平钢筋"
        '
        'ShowLengthwaysSteel
        '
        Me.ShowLengthwaysSteel.ForeColor = System.Drawing.Color.Aqua
        Me.ShowLengthwaysSteel.Location = New System.Drawing.Point(384, 104)
        Me.ShowLengthwaysSteel.Name = "ShowLengthwaysSteel"
        Me.ShowLengthwaysSteel.Size = New System.Drawing.Size(98, 16)
        Me.ShowLengthwaysSteel.TabIndex = 92
        Me.ShowLengthwaysSteel.Text = "显示纵向钢筋"
        '
        'txtDaJieJianDis
        '
        Me.txtDaJieJianDis.Location = New System.Drawing.Point(448, 24)
        Me.txtDaJieJianDis.Name = "txtDaJieJianDis"
        Me.txtDaJieJianDis.Size = New System.Drawing.Size(88, 21)
        Me.txtDaJieJianDis.TabIndex = 94
        Me.txtDaJieJianDis.Text = ""
        '
        'Label13
        '
        Me.Label13.ForeColor = System.Drawing.Color.Aqua
        Me.Label13.Location = New System.Drawing.Point(344, 32)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(104, 16)
        Me.Label13.TabIndex = 93
        Me.Label13.Text = "多次搭接间的距离"
        '
        'ComBoxDJNum
        '
        Me.ComBoxDJNum.Location = New System.Drawing.Point(88, 24)
        Me.ComBoxDJNum.Name = "ComBoxDJNum"
        Me.ComBoxDJNum.Size = New System.Drawing.Size(96, 20)
        Me.ComBoxDJNum.TabIndex = 18
        '
        'Label12
        '
        Me.Label12.ForeColor = System.Drawing.Color.Aqua
        Me.Label12.Location = New System.Drawing.Point(8, 32)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(80, 18)
        Me.Label12.TabIndex = 88
        Me.Label12.Text = "纵筋搭接次数"
        '
        'TabPageSect
        '
        Me.TabPageSect.BackColor = System.Drawing.SystemColors.ControlText
        Me.TabPageSect.Controls.Add(Me.CtlCompEdit)
        Me.TabPageSect.Controls.Add(Me.lbTiShiSect)
        Me.TabPageSect.Controls.Add(Me.txtLevelSteel)
        Me.TabPageSect.Controls.Add(Me.Label77)
        Me.TabPageSect.Controls.Add(Me.Label39)
        Me.TabPageSect.Controls.Add(Me.txtSectW)
        Me.TabPageSect.Controls.Add(Me.txtSectH)
        Me.TabPageSect.Controls.Add(Me.Label76)
        Me.TabPageSect.Controls.Add(Me.Label75)
        Me.TabPageSect.Controls.Add(Me.txtLengthwaysDis)
        Me.TabPageSect.Controls.Add(Me.txtLevelDis)
        Me.TabPageSect.Controls.Add(Me.txtLaSteel)
        Me.TabPageSect.Controls.Add(Me.butBrowse)
        Me.TabPageSect.Controls.Add(Me.butCountData)
        Me.TabPageSect.Controls.Add(Me.butSelSect)
        Me.TabPageSect.Controls.Add(Me.txtBaseAnchorLen)
        Me.TabPageSect.Controls.Add(Me.Label2)
        Me.TabPageSect.Controls.Add(Me.txtTopAnchorLen)
        Me.TabPageSect.Controls.Add(Me.Label3)
        Me.TabPageSect.Controls.Add(Me.txtLengthwaysSteel)
        Me.TabPageSect.Controls.Add(Me.Label40)
        Me.TabPageSect.Controls.Add(Me.Label74)
        Me.TabPageSect.Controls.Add(Me.Label1)
        Me.TabPageSect.Location = New System.Drawing.Point(4, 21)
        Me.TabPageSect.Name = "TabPageSect"
        Me.TabPageSect.Size = New System.Drawing.Size(560, 375)
        Me.TabPageSect.TabIndex = 1
        Me.TabPageSect.Text = "截面类型"
        Me.TabPageSect.Visible = False
        '
        'CtlCompEdit
        '
        Me.CtlCompEdit.BackColor = System.Drawing.SystemColors.Control
        Me.CtlCompEdit.Location = New System.Drawing.Point(0, 0)
        Me.CtlCompEdit.Name = "CtlCompEdit"
        Me.CtlCompEdit.sHookLibName = ""
        Me.CtlCompEdit.Size = New System.Drawing.Size(536, 360)
        Me.CtlCompEdit.sLibDir = ""
        Me.CtlCompEdit.TabIndex = 96
        '
        'lbTiShiSect
        '
        Me.lbTiShiSect.ForeColor = System.Drawing.Color.Red
        Me.lbTiShiSect.Location = New System.Drawing.Point(8, 360)
        Me.lbTiShiSect.Name = "lbTiShiSect"
        Me.lbTiShiSect.Size = New System.Drawing.Size(544, 16)
        Me.lbTiShiSect.TabIndex = 112
        Me.lbTiShiSect.Text = "当前为集中标注:"
        '
        'txtLevelSteel
        '
        Me.txtLevelSteel.Enabled = False
        Me.txtLevelSteel.Location = New System.Drawing.Point(440, 280)
        Me.txtLevelSteel.Name = "txtLevelSteel"
        Me.txtLevelSteel.ReadOnly = True
        Me.txtLevelSteel.Size = New System.Drawing.Size(96, 21)
        Me.txtLevelSteel.TabIndex = 111
        Me.txtLevelSteel.Text = "TextBox1"
        Me.txtLevelSteel.Visible = False
        '
        'Label77
        '
        Me.Label77.ForeColor = System.Drawing.Color.Aqua
        Me.Label77.Location = New System.Drawing.Point(384, 288)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(56, 16)
        Me.Label77.TabIndex = 110
        Me.Label77.Text = "水平钢筋"
        Me.Label77.Visible = False
        '
        'Label39
        '
        Me.Label39.ForeColor = System.Drawing.Color.Aqua
        Me.Label39.Location = New System.Drawing.Point(176, 288)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(80, 16)
        Me.Label39.TabIndex = 109
        Me.Label39.Text = "水平截面净宽"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label39.Visible = False
        '
        'txtSectW
        '
        Me.txtSectW.Enabled = False
        Me.txtSectW.Location = New System.Drawing.Point(256, 280)
        Me.txtSectW.Name = "txtSectW"
        Me.txtSectW.ReadOnly = True
        Me.txtSectW.Size = New System.Drawing.Size(96, 21)
        Me.txtSectW.TabIndex = 107
        Me.txtSectW.Text = "SectW"
        Me.txtSectW.Visible = False
        '
        'txtSectH
        '
        Me.txtSectH.Enabled = False
        Me.txtSectH.Location = New System.Drawing.Point(72, 280)
        Me.txtSectH.Name = "txtSectH"
        Me.txtSectH.ReadOnly = True
        Me.txtSectH.Size = New System.Drawing.Size(96, 21)
        Me.txtSectH.TabIndex = 106
        Me.txtSectH.Text = "SectH"
        Me.txtSectH.Visible = False
        '
        'Label76
        '
        Me.Label76.ForeColor = System.Drawing.Color.Aqua
        Me.Label76.Location = New System.Drawing.Point(384, 312)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(56, 16)
        Me.Label76.TabIndex = 105
        Me.Label76.Text = "竖直间距"
        Me.Label76.Visible = False
        '
        'Label75
        '
        Me.Label75.ForeColor = System.Drawing.Color.Aqua
        Me.Label75.Location = New System.Drawing.Point(200, 312)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(56, 16)
        Me.Label75.TabIndex = 104
        Me.Label75.Text = "水平间距:"
        Me.Label75.Visible = False
        '
        'txtLengthwaysDis
        '
        Me.txtLengthwaysDis.Enabled = False
        Me.txtLengthwaysDis.Location = New System.Drawing.Point(440, 304)
        Me.txtLengthwaysDis.Name = "txtLengthwaysDis"
        Me.txtLengthwaysDis.ReadOnly = True
        Me.txtLengthwaysDis.Size = New System.Drawing.Size(96, 21)
        Me.txtLengthwaysDis.TabIndex = 102
        Me.txtLengthwaysDis.Text = "TextBox3"
        Me.txtLengthwaysDis.Visible = False
        '
        'txtLevelDis
        '
        Me.txtLevelDis.Enabled = False
        Me.txtLevelDis.Location = New System.Drawing.Point(256, 304)
        Me.txtLevelDis.Name = "txtLevelDis"
        Me.txtLevelDis.ReadOnly = True
        Me.txtLevelDis.Size = New System.Drawing.Size(96, 21)
        Me.txtLevelDis.TabIndex = 101
        Me.txtLevelDis.Text = "TextBox2"
        Me.txtLevelDis.Visible = False
        '
        'txtLaSteel
        '
        Me.txtLaSteel.Enabled = False
        Me.txtLaSteel.Location = New System.Drawing.Point(72, 304)
        Me.txtLaSteel.Name = "txtLaSteel"
        Me.txtLaSteel.ReadOnly = True
        Me.txtLaSteel.Size = New System.Drawing.Size(96, 21)
        Me.txtLaSteel.TabIndex = 100
        Me.txtLaSteel.Text = "TextBox1"
        Me.txtLaSteel.Visible = False
        '
        'butBrowse
        '
        Me.butBrowse.BackColor = System.Drawing.SystemColors.ControlDark
        Me.butBrowse.Location = New System.Drawing.Point(536, 256)
        Me.butBrowse.Name = "butBrowse"
        Me.butBrowse.Size = New System.Drawing.Size(24, 104)
        Me.butBrowse.TabIndex = 99
        Me.butBrowse.Text = "截面浏览"
        '
        'butCountData
        '
        Me.butCountData.BackColor = System.Drawing.SystemColors.ControlDark
        Me.butCountData.Location = New System.Drawing.Point(536, 120)
        Me.butCountData.Name = "butCountData"
        Me.butCountData.Size = New System.Drawing.Size(24, 136)
        Me.butCountData.TabIndex = 98
        Me.butCountData.Text = "计算数据组"
        '
        'butSelSect
        '
        Me.butSelSect.BackColor = System.Drawing.SystemColors.ControlDark
        Me.butSelSect.Location = New System.Drawing.Point(536, 0)
        Me.butSelSect.Name = "butSelSect"
        Me.butSelSect.Size = New System.Drawing.Size(24, 120)
        Me.butSelSect.TabIndex = 97
        Me.butSelSect.Text = "截面选择"
        '
        'txtBaseAnchorLen
        '
        Me.txtBaseAnchorLen.Enabled = False
        Me.txtBaseAnchorLen.Location = New System.Drawing.Point(440, 328)
        Me.txtBaseAnchorLen.Name = "txtBaseAnchorLen"
        Me.txtBaseAnchorLen.ReadOnly = True
        Me.txtBaseAnchorLen.Size = New System.Drawing.Size(96, 21)
        Me.txtBaseAnchorLen.TabIndex = 22
        Me.txtBaseAnchorLen.Text = "lBaseAnchorLen"
        Me.txtBaseAnchorLen.Visible = False
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.Color.Aqua
        Me.Label2.Location = New System.Drawing.Point(360, 336)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 16)
        Me.Label2.TabIndex = 95
        Me.Label2.Text = "墙底筋弯钩长"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label2.Visible = False
        '
        'txtTopAnchorLen
        '
        Me.txtTopAnchorLen.Enabled = False
        Me.txtTopAnchorLen.Location = New System.Drawing.Point(256, 328)
        Me.txtTopAnchorLen.Name = "txtTopAnchorLen"
        Me.txtTopAnchorLen.ReadOnly = True
        Me.txtTopAnchorLen.Size = New System.Drawing.Size(96, 21)
        Me.txtTopAnchorLen.TabIndex = 21
        Me.txtTopAnchorLen.Text = "lTopAnchorLen"
        Me.txtTopAnchorLen.Visible = False
        '
        'Label3
        '
        Me.Label3.ForeColor = System.Drawing.Color.Aqua
        Me.Label3.Location = New System.Drawing.Point(176, 336)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 16)
        Me.Label3.TabIndex = 94
        Me.Label3.Text = "墙顶筋弯钩长"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label3.Visible = False
        '
        'txtLengthwaysSteel
        '
        Me.txtLengthwaysSteel.Enabled = False
        Me.txtLengthwaysSteel.Location = New System.Drawing.Point(72, 328)
        Me.txtLengthwaysSteel.Name = "txtLengthwaysSteel"
        Me.txtLengthwaysSteel.ReadOnly = True
        Me.txtLengthwaysSteel.Size = New System.Drawing.Size(96, 21)
        Me.txtLengthwaysSteel.TabIndex = 20
        Me.txtLengthwaysSteel.Text = "txtLengthwaysSteel"
        Me.txtLengthwaysSteel.Visible = False
        '
        'Label40
        '
        Me.Label40.ForeColor = System.Drawing.Color.Aqua
        Me.Label40.Location = New System.Drawing.Point(-8, 288)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(80, 16)
        Me.Label40.TabIndex = 108
        Me.Label40.Text = "水平截面高"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label40.Visible = False
        '
        'Label74
        '
        Me.Label74.ForeColor = System.Drawing.Color.Aqua
        Me.Label74.Location = New System.Drawing.Point(40, 312)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(40, 16)
        Me.Label74.TabIndex = 103
        Me.Label74.Text = "拉筋:"
        Me.Label74.Visible = False
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.Color.Aqua
        Me.Label1.Location = New System.Drawing.Point(16, 336)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "竖直钢筋:"
        Me.Label1.Visible = False
        '
        'TabPagePanel
        '
        Me.TabPagePanel.BackColor = System.Drawing.SystemColors.ControlText
        Me.TabPagePanel.Controls.Add(Me.Label73)
        Me.TabPagePanel.Controls.Add(Me.Panel4)
        Me.TabPagePanel.Controls.Add(Me.Label70)
        Me.TabPagePanel.Controls.Add(Me.Label69)
        Me.TabPagePanel.Controls.Add(Me.Label68)
        Me.TabPagePanel.Controls.Add(Me.Label67)
        Me.TabPagePanel.Controls.Add(Me.Label72)
        Me.TabPagePanel.Controls.Add(Me.Label71)
        Me.TabPagePanel.Controls.Add(Me.Panel6)
        Me.TabPagePanel.Controls.Add(Me.Panel5)
        Me.TabPagePanel.Controls.Add(Me.Panel3)
        Me.TabPagePanel.Controls.Add(Me.Panel2)
        Me.TabPagePanel.Controls.Add(Me.Panel1)
        Me.TabPagePanel.Controls.Add(Me.GroupBox8)
        Me.TabPagePanel.Controls.Add(Me.picWallPlan)
        Me.TabPagePanel.Location = New System.Drawing.Point(4, 21)
        Me.TabPagePanel.Name = "TabPagePanel"
        Me.TabPagePanel.Size = New System.Drawing.Size(560, 375)
        Me.TabPagePanel.TabIndex = 3
        Me.TabPagePanel.Text = "墙面设置"
        '
        'Label73
        '
        Me.Label73.BackColor = System.Drawing.Color.LightSeaGreen
        Me.Label73.Location = New System.Drawing.Point(264, 120)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(48, 16)
        Me.Label73.TabIndex = 20
        Me.Label73.Text = "左边距"
        Me.Label73.Visible = False
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.Silver
        Me.Panel4.Location = New System.Drawing.Point(264, 136)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(48, 1)
        Me.Panel4.TabIndex = 11
        Me.Panel4.Visible = False
        '
        'Label70
        '
        Me.Label70.BackColor = System.Drawing.Color.LightSeaGreen
        Me.Label70.Location = New System.Drawing.Point(136, 104)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(16, 16)
        Me.Label70.TabIndex = 19
        Me.Label70.Text = "高"
        '
        'Label69
        '
        Me.Label69.BackColor = System.Drawing.Color.LightSeaGreen
        Me.Label69.Location = New System.Drawing.Point(184, 56)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(48, 16)
        Me.Label69.TabIndex = 18
        Me.Label69.Text = "宽"
        '
        'Label68
        '
        Me.Label68.BackColor = System.Drawing.Color.LightSeaGreen
        Me.Label68.Location = New System.Drawing.Point(424, 112)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(16, 16)
        Me.Label68.TabIndex = 17
        Me.Label68.Text = "高"
        Me.Label68.Visible = False
        '
        'Label67
        '
        Me.Label67.BackColor = System.Drawing.Color.LightSeaGreen
        Me.Label67.Location = New System.Drawing.Point(352, 56)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(16, 16)
        Me.Label67.TabIndex = 16
        Me.Label67.Text = "宽"
        Me.Label67.Visible = False
        '
        'Label72
        '
        Me.Label72.BackColor = System.Drawing.Color.LightSeaGreen
        Me.Label72.Location = New System.Drawing.Point(136, 224)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(16, 40)
        Me.Label72.TabIndex = 15
        Me.Label72.Text = "下边距"
        '
        'Label71
        '
        Me.Label71.BackColor = System.Drawing.Color.LightSeaGreen
        Me.Label71.Location = New System.Drawing.Point(72, 136)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(48, 16)
        Me.Label71.TabIndex = 14
        Me.Label71.Text = "左边距"
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Panel6.Location = New System.Drawing.Point(316, 208)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(1, 64)
        Me.Panel6.TabIndex = 13
        Me.Panel6.Visible = False
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Panel5.Location = New System.Drawing.Point(156, 168)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(1, 104)
        Me.Panel5.TabIndex = 12
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Silver
        Me.Panel3.Location = New System.Drawing.Point(64, 160)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(88, 1)
        Me.Panel3.TabIndex = 10
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.SystemColors.ControlText
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.Label66)
        Me.Panel2.Location = New System.Drawing.Point(312, 72)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(112, 136)
        Me.Panel2.TabIndex = 3
        Me.Panel2.Visible = False
        '
        'Label66
        '
        Me.Label66.BackColor = System.Drawing.SystemColors.ControlText
        Me.Label66.ForeColor = System.Drawing.Color.Aqua
        Me.Label66.Location = New System.Drawing.Point(32, 40)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(48, 16)
        Me.Label66.TabIndex = 5
        Me.Label66.Text = "洞口二"
        Me.Label66.Visible = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.ControlText
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Label65)
        Me.Panel1.Location = New System.Drawing.Point(152, 72)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(112, 96)
        Me.Panel1.TabIndex = 2
        '
        'Label65
        '
        Me.Label65.ForeColor = System.Drawing.Color.Aqua
        Me.Label65.Location = New System.Drawing.Point(32, 40)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(48, 16)
        Me.Label65.TabIndex = 4
        Me.Label65.Text = "洞口一"
        '
        'GroupBox8
        '
        Me.GroupBox8.BackColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox8.Controls.Add(Me.txtHollow2DisD)
        Me.GroupBox8.Controls.Add(Me.txtHollow1DisD)
        Me.GroupBox8.Controls.Add(Me.txtHollow2DisL)
        Me.GroupBox8.Controls.Add(Me.txtHollow1DisL)
        Me.GroupBox8.Controls.Add(Me.Label64)
        Me.GroupBox8.Controls.Add(Me.Label63)
        Me.GroupBox8.Controls.Add(Me.Label62)
        Me.GroupBox8.Controls.Add(Me.Label61)
        Me.GroupBox8.Controls.Add(Me.Label60)
        Me.GroupBox8.Controls.Add(Me.Label59)
        Me.GroupBox8.Controls.Add(Me.Label58)
        Me.GroupBox8.Controls.Add(Me.Label57)
        Me.GroupBox8.Controls.Add(Me.Label56)
        Me.GroupBox8.Controls.Add(Me.Label55)
        Me.GroupBox8.Controls.Add(Me.txtHollow2H)
        Me.GroupBox8.Controls.Add(Me.txtHollow1H)
        Me.GroupBox8.Controls.Add(Me.txtHollow2W)
        Me.GroupBox8.Controls.Add(Me.txtHollow1W)
        Me.GroupBox8.Enabled = False
        Me.GroupBox8.ForeColor = System.Drawing.Color.Aqua
        Me.GroupBox8.Location = New System.Drawing.Point(24, 280)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(520, 64)
        Me.GroupBox8.TabIndex = 1
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "洞口数据设置"
        '
        'txtHollow2DisD
        '
        Me.txtHollow2DisD.Location = New System.Drawing.Point(408, 40)
        Me.txtHollow2DisD.Name = "txtHollow2DisD"
        Me.txtHollow2DisD.Size = New System.Drawing.Size(64, 21)
        Me.txtHollow2DisD.TabIndex = 8
        Me.txtHollow2DisD.Text = ""
        Me.txtHollow2DisD.Visible = False
        '
        'txtHollow1DisD
        '
        Me.txtHollow1DisD.Location = New System.Drawing.Point(408, 16)
        Me.txtHollow1DisD.Name = "txtHollow1DisD"
        Me.txtHollow1DisD.Size = New System.Drawing.Size(64, 21)
        Me.txtHollow1DisD.TabIndex = 4
        Me.txtHollow1DisD.Text = ""
        '
        'txtHollow2DisL
        '
        Me.txtHollow2DisL.Location = New System.Drawing.Point(296, 40)
        Me.txtHollow2DisL.Name = "txtHollow2DisL"
        Me.txtHollow2DisL.Size = New System.Drawing.Size(64, 21)
        Me.txtHollow2DisL.TabIndex = 7
        Me.txtHollow2DisL.Text = ""
        Me.txtHollow2DisL.Visible = False
        '
        'txtHollow1DisL
        '
        Me.txtHollow1DisL.Location = New System.Drawing.Point(296, 16)
        Me.txtHollow1DisL.Name = "txtHollow1DisL"
        Me.txtHollow1DisL.Size = New System.Drawing.Size(64, 21)
        Me.txtHollow1DisL.TabIndex = 3
        Me.txtHollow1DisL.Text = ""
        '
        'Label64
        '
        Me.Label64.Location = New System.Drawing.Point(368, 48)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(48, 16)
        Me.Label64.TabIndex = 17
        Me.Label64.Text = "下边距"
        Me.Label64.Visible = False
        '
        'Label63
        '
        Me.Label63.Location = New System.Drawing.Point(368, 24)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(48, 16)
        Me.Label63.TabIndex = 16
        Me.Label63.Text = "下边距"
        '
        'Label62
        '
        Me.Label62.Location = New System.Drawing.Point(256, 48)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(48, 16)
        Me.Label62.TabIndex = 15
        Me.Label62.Text = "左边距"
        Me.Label62.Visible = False
        '
        'Label61
        '
        Me.Label61.Location = New System.Drawing.Point(256, 24)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(48, 16)
        Me.Label61.TabIndex = 14
        Me.Label61.Text = "左边距"
        '
        'Label60
        '
        Me.Label60.Location = New System.Drawing.Point(160, 48)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(16, 16)
        Me.Label60.TabIndex = 13
        Me.Label60.Text = "高"
        Me.Label60.Visible = False
        '
        'Label59
        '
        Me.Label59.Location = New System.Drawing.Point(160, 24)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(16, 16)
        Me.Label59.TabIndex = 12
        Me.Label59.Text = "高"
        '
        'Label58
        '
        Me.Label58.Location = New System.Drawing.Point(64, 48)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(16, 16)
        Me.Label58.TabIndex = 11
        Me.Label58.Text = "宽"
        Me.Label58.Visible = False
        '
        'Label57
        '
        Me.Label57.Location = New System.Drawing.Point(64, 24)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(16, 16)
        Me.Label57.TabIndex = 10
        Me.Label57.Text = "宽"
        '
        'Label56
        '
        Me.Label56.Location = New System.Drawing.Point(16, 48)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(48, 16)
        Me.Label56.TabIndex = 9
        Me.Label56.Text = "洞口二"
        Me.Label56.Visible = False
        '
        'Label55
        '
        Me.Label55.Location = New System.Drawing.Point(16, 24)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(48, 16)
        Me.Label55.TabIndex = 8
        Me.Label55.Text = "洞口一"
        '
        'txtHollow2H
        '
        Me.txtHollow2H.Location = New System.Drawing.Point(176, 40)
        Me.txtHollow2H.Name = "txtHollow2H"
        Me.txtHollow2H.Size = New System.Drawing.Size(64, 21)
        Me.txtHollow2H.TabIndex = 6
        Me.txtHollow2H.Text = ""
        Me.txtHollow2H.Visible = False
        '
        'txtHollow1H
        '
        Me.txtHollow1H.Location = New System.Drawing.Point(176, 16)
        Me.txtHollow1H.Name = "txtHollow1H"
        Me.txtHollow1H.Size = New System.Drawing.Size(64, 21)
        Me.txtHollow1H.TabIndex = 2
        Me.txtHollow1H.Text = ""
        '
        'txtHollow2W
        '
        Me.txtHollow2W.Location = New System.Drawing.Point(80, 40)
        Me.txtHollow2W.Name = "txtHollow2W"
        Me.txtHollow2W.Size = New System.Drawing.Size(64, 21)
        Me.txtHollow2W.TabIndex = 5
        Me.txtHollow2W.Text = ""
        Me.txtHollow2W.Visible = False
        '
        'txtHollow1W
        '
        Me.txtHollow1W.Location = New System.Drawing.Point(80, 16)
        Me.txtHollow1W.Name = "txtHollow1W"
        Me.txtHollow1W.Size = New System.Drawing.Size(64, 21)
        Me.txtHollow1W.TabIndex = 0
        Me.txtHollow1W.Text = ""
        '
        'picWallPlan
        '
        Me.picWallPlan.BackColor = System.Drawing.SystemColors.ControlText
        Me.picWallPlan.Enabled = False
        Me.picWallPlan.Location = New System.Drawing.Point(32, 16)
        Me.picWallPlan.Name = "picWallPlan"
        Me.picWallPlan.Size = New System.Drawing.Size(520, 256)
        Me.picWallPlan.TabIndex = 0
        Me.picWallPlan.TabStop = False
        '
        'TabPageSteel
        '
        Me.TabPageSteel.BackColor = System.Drawing.SystemColors.ControlText
        Me.TabPageSteel.Controls.Add(Me.lbTiShiSteel)
        Me.TabPageSteel.Controls.Add(Me.TabControl1)
        Me.TabPageSteel.Location = New System.Drawing.Point(4, 21)
        Me.TabPageSteel.Name = "TabPageSteel"
        Me.TabPageSteel.Size = New System.Drawing.Size(560, 375)
        Me.TabPageSteel.TabIndex = 2
        Me.TabPageSteel.Text = "钢筋组设置"
        Me.TabPageSteel.Visible = False
        '
        'lbTiShiSteel
        '
        Me.lbTiShiSteel.ForeColor = System.Drawing.Color.Red
        Me.lbTiShiSteel.Location = New System.Drawing.Point(0, 360)
        Me.lbTiShiSteel.Name = "lbTiShiSteel"
        Me.lbTiShiSteel.Size = New System.Drawing.Size(560, 16)
        Me.lbTiShiSteel.TabIndex = 105
        Me.lbTiShiSteel.Text = "当前为集中标注:"
        '
        'TabControl1
        '
        Me.TabControl1.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(584, 360)
        Me.TabControl1.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabControl1.TabIndex = 0
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.ControlText
        Me.TabPage2.Controls.Add(Me.GroupBox4)
        Me.TabPage2.Controls.Add(Me.GroupBox3)
        Me.TabPage2.Controls.Add(Me.GroupBox2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 24)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(576, 332)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "水平筋参数"
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.GroupBox4.Controls.Add(Me.vsbarLevelR)
        Me.GroupBox4.Controls.Add(Me.labLRNo2)
        Me.GroupBox4.Controls.Add(Me.labLRNo3)
        Me.GroupBox4.Controls.Add(Me.labLRNo1)
        Me.GroupBox4.Controls.Add(Me.txtLevelCodeR1)
        Me.GroupBox4.Controls.Add(Me.labLevelR1)
        Me.GroupBox4.Controls.Add(Me.txtLevelCodeR3)
        Me.GroupBox4.Controls.Add(Me.labLevelR3)
        Me.GroupBox4.Controls.Add(Me.txtLevelCodeR2)
        Me.GroupBox4.Controls.Add(Me.labLevelR2)
        Me.GroupBox4.Controls.Add(Me.txtSteelLevelR2)
        Me.GroupBox4.Controls.Add(Me.txtSteelLevelR3)
        Me.GroupBox4.Controls.Add(Me.ctlSteelLevelR3)
        Me.GroupBox4.Controls.Add(Me.ctlSteelLevelR2)
        Me.GroupBox4.Controls.Add(Me.ctlSteelLevelR1)
        Me.GroupBox4.Controls.Add(Me.txtBoundLevelR3)
        Me.GroupBox4.Controls.Add(Me.Label21)
        Me.GroupBox4.Controls.Add(Me.Label22)
        Me.GroupBox4.Controls.Add(Me.txtBoundLevelR2)
        Me.GroupBox4.Controls.Add(Me.Label23)
        Me.GroupBox4.Controls.Add(Me.Label24)
        Me.GroupBox4.Controls.Add(Me.txtBoundLevelR1)
        Me.GroupBox4.Controls.Add(Me.txtSteelLevelR1)
        Me.GroupBox4.Controls.Add(Me.Label26)
        Me.GroupBox4.Controls.Add(Me.Label25)
        Me.GroupBox4.ForeColor = System.Drawing.Color.Aqua
        Me.GroupBox4.Location = New System.Drawing.Point(368, 0)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(184, 336)
        Me.GroupBox4.TabIndex = 5
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "设置洞口右端水平筋"
        '
        'vsbarLevelR
        '
        Me.vsbarLevelR.Location = New System.Drawing.Point(176, 16)
        Me.vsbarLevelR.Maximum = 20
        Me.vsbarLevelR.Minimum = 1
        Me.vsbarLevelR.Name = "vsbarLevelR"
        Me.vsbarLevelR.Size = New System.Drawing.Size(8, 288)
        Me.vsbarLevelR.TabIndex = 37
        Me.vsbarLevelR.Value = 1
        '
        'labLRNo2
        '
        Me.labLRNo2.BackColor = System.Drawing.Color.Black
        Me.labLRNo2.ForeColor = System.Drawing.Color.Red
        Me.labLRNo2.Location = New System.Drawing.Point(32, 152)
        Me.labLRNo2.Name = "labLRNo2"
        Me.labLRNo2.Size = New System.Drawing.Size(128, 16)
        Me.labLRNo2.TabIndex = 36
        Me.labLRNo2.Text = "Label78"
        Me.labLRNo2.Visible = False
        '
        'labLRNo3
        '
        Me.labLRNo3.BackColor = System.Drawing.Color.Black
        Me.labLRNo3.ForeColor = System.Drawing.Color.Red
        Me.labLRNo3.Location = New System.Drawing.Point(32, 256)
        Me.labLRNo3.Name = "labLRNo3"
        Me.labLRNo3.Size = New System.Drawing.Size(128, 16)
        Me.labLRNo3.TabIndex = 35
        Me.labLRNo3.Text = "Label78"
        Me.labLRNo3.Visible = False
        '
        'labLRNo1
        '
        Me.labLRNo1.BackColor = System.Drawing.Color.Black
        Me.labLRNo1.ForeColor = System.Drawing.Color.Red
        Me.labLRNo1.Location = New System.Drawing.Point(32, 40)
        Me.labLRNo1.Name = "labLRNo1"
        Me.labLRNo1.Size = New System.Drawing.Size(128, 16)
        Me.labLRNo1.TabIndex = 34
        Me.labLRNo1.Text = "Label78"
        Me.labLRNo1.Visible = False
        '
        'txtLevelCodeR1
        '
        Me.txtLevelCodeR1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLevelCodeR1.Location = New System.Drawing.Point(40, 80)
        Me.txtLevelCodeR1.Name = "txtLevelCodeR1"
        Me.txtLevelCodeR1.Size = New System.Drawing.Size(64, 14)
        Me.txtLevelCodeR1.TabIndex = 25
        Me.txtLevelCodeR1.Tag = "1"
        Me.txtLevelCodeR1.Text = ""
        '
        'labLevelR1
        '
        Me.labLevelR1.BackColor = System.Drawing.Color.Black
        Me.labLevelR1.Location = New System.Drawing.Point(8, 80)
        Me.labLevelR1.Name = "labLevelR1"
        Me.labLevelR1.Size = New System.Drawing.Size(32, 16)
        Me.labLevelR1.TabIndex = 15
        Me.labLevelR1.Text = "编号"
        '
        'txtLevelCodeR3
        '
        Me.txtLevelCodeR3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLevelCodeR3.Location = New System.Drawing.Point(40, 288)
        Me.txtLevelCodeR3.Name = "txtLevelCodeR3"
        Me.txtLevelCodeR3.Size = New System.Drawing.Size(64, 14)
        Me.txtLevelCodeR3.TabIndex = 31
        Me.txtLevelCodeR3.Tag = "3"
        Me.txtLevelCodeR3.Text = ""
        '
        'labLevelR3
        '
        Me.labLevelR3.BackColor = System.Drawing.Color.Black
        Me.labLevelR3.Location = New System.Drawing.Point(8, 288)
        Me.labLevelR3.Name = "labLevelR3"
        Me.labLevelR3.Size = New System.Drawing.Size(32, 16)
        Me.labLevelR3.TabIndex = 13
        Me.labLevelR3.Text = "编号"
        '
        'txtLevelCodeR2
        '
        Me.txtLevelCodeR2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLevelCodeR2.Location = New System.Drawing.Point(40, 184)
        Me.txtLevelCodeR2.Name = "txtLevelCodeR2"
        Me.txtLevelCodeR2.Size = New System.Drawing.Size(64, 14)
        Me.txtLevelCodeR2.TabIndex = 28
        Me.txtLevelCodeR2.Tag = "2"
        Me.txtLevelCodeR2.Text = ""
        '
        'labLevelR2
        '
        Me.labLevelR2.BackColor = System.Drawing.Color.Black
        Me.labLevelR2.Location = New System.Drawing.Point(8, 184)
        Me.labLevelR2.Name = "labLevelR2"
        Me.labLevelR2.Size = New System.Drawing.Size(32, 16)
        Me.labLevelR2.TabIndex = 11
        Me.labLevelR2.Text = "编号"
        '
        'txtSteelLevelR2
        '
        Me.txtSteelLevelR2.Location = New System.Drawing.Point(40, 200)
        Me.txtSteelLevelR2.Name = "txtSteelLevelR2"
        Me.txtSteelLevelR2.Size = New System.Drawing.Size(64, 21)
        Me.txtSteelLevelR2.TabIndex = 29
        Me.txtSteelLevelR2.Tag = "2"
        Me.txtSteelLevelR2.Text = ""
        '
        'txtSteelLevelR3
        '
        Me.txtSteelLevelR3.Location = New System.Drawing.Point(40, 304)
        Me.txtSteelLevelR3.Name = "txtSteelLevelR3"
        Me.txtSteelLevelR3.Size = New System.Drawing.Size(64, 21)
        Me.txtSteelLevelR3.TabIndex = 32
        Me.txtSteelLevelR3.Tag = "3"
        Me.txtSteelLevelR3.Text = ""
        '
        'ctlSteelLevelR3
        '
        Me.ctlSteelLevelR3.Location = New System.Drawing.Point(8, 224)
        Me.ctlSteelLevelR3.Name = "ctlSteelLevelR3"
        Me.ctlSteelLevelR3.Size = New System.Drawing.Size(168, 80)
        Me.ctlSteelLevelR3.TabIndex = 2
        Me.ctlSteelLevelR3.Tag = "3"
        '
        'ctlSteelLevelR2
        '
        Me.ctlSteelLevelR2.Location = New System.Drawing.Point(8, 120)
        Me.ctlSteelLevelR2.Name = "ctlSteelLevelR2"
        Me.ctlSteelLevelR2.Size = New System.Drawing.Size(168, 80)
        Me.ctlSteelLevelR2.TabIndex = 1
        Me.ctlSteelLevelR2.Tag = "2"
        '
        'ctlSteelLevelR1
        '
        Me.ctlSteelLevelR1.Location = New System.Drawing.Point(8, 16)
        Me.ctlSteelLevelR1.Name = "ctlSteelLevelR1"
        Me.ctlSteelLevelR1.Size = New System.Drawing.Size(168, 80)
        Me.ctlSteelLevelR1.TabIndex = 0
        Me.ctlSteelLevelR1.Tag = "1"
        '
        'txtBoundLevelR3
        '
        Me.txtBoundLevelR3.Location = New System.Drawing.Point(136, 304)
        Me.txtBoundLevelR3.Name = "txtBoundLevelR3"
        Me.txtBoundLevelR3.Size = New System.Drawing.Size(40, 21)
        Me.txtBoundLevelR3.TabIndex = 33
        Me.txtBoundLevelR3.Tag = "3"
        Me.txtBoundLevelR3.Text = ""
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(8, 312)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(40, 16)
        Me.Label21.TabIndex = 6
        Me.Label21.Text = "类型:"
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(104, 312)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(32, 16)
        Me.Label22.TabIndex = 8
        Me.Label22.Text = "范围"
        '
        'txtBoundLevelR2
        '
        Me.txtBoundLevelR2.Location = New System.Drawing.Point(136, 200)
        Me.txtBoundLevelR2.Name = "txtBoundLevelR2"
        Me.txtBoundLevelR2.Size = New System.Drawing.Size(40, 21)
        Me.txtBoundLevelR2.TabIndex = 30
        Me.txtBoundLevelR2.Tag = "2"
        Me.txtBoundLevelR2.Text = ""
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(8, 208)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(40, 16)
        Me.Label23.TabIndex = 6
        Me.Label23.Text = "类型:"
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(104, 208)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(32, 16)
        Me.Label24.TabIndex = 8
        Me.Label24.Text = "范围"
        '
        'txtBoundLevelR1
        '
        Me.txtBoundLevelR1.Location = New System.Drawing.Point(136, 96)
        Me.txtBoundLevelR1.Name = "txtBoundLevelR1"
        Me.txtBoundLevelR1.Size = New System.Drawing.Size(40, 21)
        Me.txtBoundLevelR1.TabIndex = 27
        Me.txtBoundLevelR1.Tag = "1"
        Me.txtBoundLevelR1.Text = ""
        '
        'txtSteelLevelR1
        '
        Me.txtSteelLevelR1.Location = New System.Drawing.Point(40, 96)
        Me.txtSteelLevelR1.Name = "txtSteelLevelR1"
        Me.txtSteelLevelR1.Size = New System.Drawing.Size(64, 21)
        Me.txtSteelLevelR1.TabIndex = 26
        Me.txtSteelLevelR1.Tag = "1"
        Me.txtSteelLevelR1.Text = ""
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(104, 104)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(32, 16)
        Me.Label26.TabIndex = 8
        Me.Label26.Text = "范围"
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(8, 104)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(40, 16)
        Me.Label25.TabIndex = 6
        Me.Label25.Text = "类型:"
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.GroupBox3.Controls.Add(Me.vsbarLevelL)
        Me.GroupBox3.Controls.Add(Me.labLLNo3)
        Me.GroupBox3.Controls.Add(Me.labLLNo2)
        Me.GroupBox3.Controls.Add(Me.labLLNo1)
        Me.GroupBox3.Controls.Add(Me.txtLevelCodeL1)
        Me.GroupBox3.Controls.Add(Me.labLevelL1)
        Me.GroupBox3.Controls.Add(Me.txtLevelCodeL2)
        Me.GroupBox3.Controls.Add(Me.labLevelL2)
        Me.GroupBox3.Controls.Add(Me.txtLevelCodeL3)
        Me.GroupBox3.Controls.Add(Me.labLevelL3)
        Me.GroupBox3.Controls.Add(Me.txtSteelLevelL3)
        Me.GroupBox3.Controls.Add(Me.ctlSteelLevelL3)
        Me.GroupBox3.Controls.Add(Me.ctlSteelLevelL2)
        Me.GroupBox3.Controls.Add(Me.ctlSteelLevelL1)
        Me.GroupBox3.Controls.Add(Me.Label15)
        Me.GroupBox3.Controls.Add(Me.txtBoundLevelL1)
        Me.GroupBox3.Controls.Add(Me.Label16)
        Me.GroupBox3.Controls.Add(Me.txtSteelLevelL1)
        Me.GroupBox3.Controls.Add(Me.Label17)
        Me.GroupBox3.Controls.Add(Me.txtBoundLevelL2)
        Me.GroupBox3.Controls.Add(Me.Label18)
        Me.GroupBox3.Controls.Add(Me.txtSteelLevelL2)
        Me.GroupBox3.Controls.Add(Me.txtBoundLevelL3)
        Me.GroupBox3.Controls.Add(Me.Label19)
        Me.GroupBox3.Controls.Add(Me.Label20)
        Me.GroupBox3.ForeColor = System.Drawing.Color.Aqua
        Me.GroupBox3.Location = New System.Drawing.Point(184, 0)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(184, 336)
        Me.GroupBox3.TabIndex = 4
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "设置洞口左端水平筋"
        '
        'vsbarLevelL
        '
        Me.vsbarLevelL.Location = New System.Drawing.Point(176, 16)
        Me.vsbarLevelL.Maximum = 20
        Me.vsbarLevelL.Minimum = 1
        Me.vsbarLevelL.Name = "vsbarLevelL"
        Me.vsbarLevelL.Size = New System.Drawing.Size(8, 288)
        Me.vsbarLevelL.TabIndex = 29
        Me.vsbarLevelL.Value = 1
        '
        'labLLNo3
        '
        Me.labLLNo3.BackColor = System.Drawing.Color.Black
        Me.labLLNo3.ForeColor = System.Drawing.Color.Red
        Me.labLLNo3.Location = New System.Drawing.Point(32, 256)
        Me.labLLNo3.Name = "labLLNo3"
        Me.labLLNo3.Size = New System.Drawing.Size(128, 16)
        Me.labLLNo3.TabIndex = 28
        Me.labLLNo3.Text = "Label78"
        Me.labLLNo3.Visible = False
        '
        'labLLNo2
        '
        Me.labLLNo2.BackColor = System.Drawing.Color.Black
        Me.labLLNo2.ForeColor = System.Drawing.Color.Red
        Me.labLLNo2.Location = New System.Drawing.Point(32, 152)
        Me.labLLNo2.Name = "labLLNo2"
        Me.labLLNo2.Size = New System.Drawing.Size(128, 16)
        Me.labLLNo2.TabIndex = 27
        Me.labLLNo2.Text = "Label78"
        Me.labLLNo2.Visible = False
        '
        'labLLNo1
        '
        Me.labLLNo1.BackColor = System.Drawing.Color.Black
        Me.labLLNo1.ForeColor = System.Drawing.Color.Red
        Me.labLLNo1.Location = New System.Drawing.Point(32, 40)
        Me.labLLNo1.Name = "labLLNo1"
        Me.labLLNo1.Size = New System.Drawing.Size(128, 16)
        Me.labLLNo1.TabIndex = 26
        Me.labLLNo1.Text = "Label78"
        Me.labLLNo1.Visible = False
        '
        'txtLevelCodeL1
        '
        Me.txtLevelCodeL1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLevelCodeL1.Location = New System.Drawing.Point(40, 80)
        Me.txtLevelCodeL1.Name = "txtLevelCodeL1"
        Me.txtLevelCodeL1.Size = New System.Drawing.Size(64, 14)
        Me.txtLevelCodeL1.TabIndex = 16
        Me.txtLevelCodeL1.Tag = "1"
        Me.txtLevelCodeL1.Text = ""
        '
        'labLevelL1
        '
        Me.labLevelL1.BackColor = System.Drawing.Color.Black
        Me.labLevelL1.Location = New System.Drawing.Point(8, 80)
        Me.labLevelL1.Name = "labLevelL1"
        Me.labLevelL1.Size = New System.Drawing.Size(32, 16)
        Me.labLevelL1.TabIndex = 15
        Me.labLevelL1.Text = "编号"
        '
        'txtLevelCodeL2
        '
        Me.txtLevelCodeL2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLevelCodeL2.Location = New System.Drawing.Point(40, 184)
        Me.txtLevelCodeL2.Name = "txtLevelCodeL2"
        Me.txtLevelCodeL2.Size = New System.Drawing.Size(64, 14)
        Me.txtLevelCodeL2.TabIndex = 19
        Me.txtLevelCodeL2.Tag = "2"
        Me.txtLevelCodeL2.Text = ""
        '
        'labLevelL2
        '
        Me.labLevelL2.BackColor = System.Drawing.Color.Black
        Me.labLevelL2.Location = New System.Drawing.Point(8, 184)
        Me.labLevelL2.Name = "labLevelL2"
        Me.labLevelL2.Size = New System.Drawing.Size(32, 16)
        Me.labLevelL2.TabIndex = 13
        Me.labLevelL2.Text = "编号"
        '
        'txtLevelCodeL3
        '
        Me.txtLevelCodeL3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLevelCodeL3.Location = New System.Drawing.Point(40, 288)
        Me.txtLevelCodeL3.Name = "txtLevelCodeL3"
        Me.txtLevelCodeL3.Size = New System.Drawing.Size(64, 14)
        Me.txtLevelCodeL3.TabIndex = 22
        Me.txtLevelCodeL3.Tag = "3"
        Me.txtLevelCodeL3.Text = ""
        '
        'labLevelL3
        '
        Me.labLevelL3.BackColor = System.Drawing.Color.Black
        Me.labLevelL3.Location = New System.Drawing.Point(8, 288)
        Me.labLevelL3.Name = "labLevelL3"
        Me.labLevelL3.Size = New System.Drawing.Size(32, 16)
        Me.labLevelL3.TabIndex = 11
        Me.labLevelL3.Text = "编号"
        '
        'txtSteelLevelL3
        '
        Me.txtSteelLevelL3.Location = New System.Drawing.Point(40, 304)
        Me.txtSteelLevelL3.Name = "txtSteelLevelL3"
        Me.txtSteelLevelL3.Size = New System.Drawing.Size(64, 21)
        Me.txtSteelLevelL3.TabIndex = 23
        Me.txtSteelLevelL3.Tag = "3"
        Me.txtSteelLevelL3.Text = ""
        '
        'ctlSteelLevelL3
        '
        Me.ctlSteelLevelL3.Location = New System.Drawing.Point(8, 224)
        Me.ctlSteelLevelL3.Name = "ctlSteelLevelL3"
        Me.ctlSteelLevelL3.Size = New System.Drawing.Size(168, 80)
        Me.ctlSteelLevelL3.TabIndex = 2
        Me.ctlSteelLevelL3.Tag = "3"
        '
        'ctlSteelLevelL2
        '
        Me.ctlSteelLevelL2.Location = New System.Drawing.Point(8, 120)
        Me.ctlSteelLevelL2.Name = "ctlSteelLevelL2"
        Me.ctlSteelLevelL2.Size = New System.Drawing.Size(168, 80)
        Me.ctlSteelLevelL2.TabIndex = 1
        Me.ctlSteelLevelL2.Tag = "2"
        '
        'ctlSteelLevelL1
        '
        Me.ctlSteelLevelL1.Location = New System.Drawing.Point(8, 16)
        Me.ctlSteelLevelL1.Name = "ctlSteelLevelL1"
        Me.ctlSteelLevelL1.Size = New System.Drawing.Size(168, 80)
        Me.ctlSteelLevelL1.TabIndex = 0
        Me.ctlSteelLevelL1.Tag = "1"
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(8, 104)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(32, 16)
        Me.Label15.TabIndex = 6
        Me.Label15.Text = "类型:"
        '
        'txtBoundLevelL1
        '
        Me.txtBoundLevelL1.Location = New System.Drawing.Point(136, 96)
        Me.txtBoundLevelL1.Name = "txtBoundLevelL1"
        Me.txtBoundLevelL1.Size = New System.Drawing.Size(40, 21)
        Me.txtBoundLevelL1.TabIndex = 18
        Me.txtBoundLevelL1.Tag = "1"
        Me.txtBoundLevelL1.Text = ""
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(104, 104)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(32, 16)
        Me.Label16.TabIndex = 8
        Me.Label16.Text = "范围"
        '
        'txtSteelLevelL1
        '
        Me.txtSteelLevelL1.Location = New System.Drawing.Point(40, 96)
        Me.txtSteelLevelL1.Name = "txtSteelLevelL1"
        Me.txtSteelLevelL1.Size = New System.Drawing.Size(64, 21)
        Me.txtSteelLevelL1.TabIndex = 17
        Me.txtSteelLevelL1.Tag = "1"
        Me.txtSteelLevelL1.Text = ""
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(8, 208)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(32, 16)
        Me.Label17.TabIndex = 6
        Me.Label17.Text = "类型:"
        '
        'txtBoundLevelL2
        '
        Me.txtBoundLevelL2.Location = New System.Drawing.Point(136, 200)
        Me.txtBoundLevelL2.Name = "txtBoundLevelL2"
        Me.txtBoundLevelL2.Size = New System.Drawing.Size(40, 21)
        Me.txtBoundLevelL2.TabIndex = 21
        Me.txtBoundLevelL2.Tag = "2"
        Me.txtBoundLevelL2.Text = ""
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(104, 208)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(32, 16)
        Me.Label18.TabIndex = 8
        Me.Label18.Text = "范围"
        '
        'txtSteelLevelL2
        '
        Me.txtSteelLevelL2.Location = New System.Drawing.Point(40, 200)
        Me.txtSteelLevelL2.Name = "txtSteelLevelL2"
        Me.txtSteelLevelL2.Size = New System.Drawing.Size(64, 21)
        Me.txtSteelLevelL2.TabIndex = 20
        Me.txtSteelLevelL2.Tag = "2"
        Me.txtSteelLevelL2.Text = ""
        '
        'txtBoundLevelL3
        '
        Me.txtBoundLevelL3.Location = New System.Drawing.Point(136, 304)
        Me.txtBoundLevelL3.Name = "txtBoundLevelL3"
        Me.txtBoundLevelL3.Size = New System.Drawing.Size(40, 21)
        Me.txtBoundLevelL3.TabIndex = 24
        Me.txtBoundLevelL3.Tag = "3"
        Me.txtBoundLevelL3.Text = ""
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(8, 312)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(40, 16)
        Me.Label19.TabIndex = 6
        Me.Label19.Text = "类型:"
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(104, 312)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(32, 16)
        Me.Label20.TabIndex = 8
        Me.Label20.Text = "范围"
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.GroupBox2.Controls.Add(Me.vsbarLevel)
        Me.GroupBox2.Controls.Add(Me.labLNo3)
        Me.GroupBox2.Controls.Add(Me.labLNo2)
        Me.GroupBox2.Controls.Add(Me.labLNo1)
        Me.GroupBox2.Controls.Add(Me.txtLevelCode1)
        Me.GroupBox2.Controls.Add(Me.labLevel1)
        Me.GroupBox2.Controls.Add(Me.txtLevelCode3)
        Me.GroupBox2.Controls.Add(Me.labLevel3)
        Me.GroupBox2.Controls.Add(Me.txtLevelCode2)
        Me.GroupBox2.Controls.Add(Me.labLevel2)
        Me.GroupBox2.Controls.Add(Me.txtSteelLevel3)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.txtBoundLevel1)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.txtSteelLevel2)
        Me.GroupBox2.Controls.Add(Me.ctlSteelLevel3)
        Me.GroupBox2.Controls.Add(Me.ctlSteelLevel2)
        Me.GroupBox2.Controls.Add(Me.ctlSteelLevel1)
        Me.GroupBox2.Controls.Add(Me.txtSteelLevel1)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.txtBoundLevel2)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.txtBoundLevel3)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.ForeColor = System.Drawing.Color.Aqua
        Me.GroupBox2.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(184, 336)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "设置通长水平筋"
        '
        'vsbarLevel
        '
        Me.vsbarLevel.Location = New System.Drawing.Point(176, 16)
        Me.vsbarLevel.Maximum = 20
        Me.vsbarLevel.Minimum = 1
        Me.vsbarLevel.Name = "vsbarLevel"
        Me.vsbarLevel.Size = New System.Drawing.Size(8, 288)
        Me.vsbarLevel.TabIndex = 28
        Me.vsbarLevel.Value = 1
        '
        'labLNo3
        '
        Me.labLNo3.BackColor = System.Drawing.Color.Black
        Me.labLNo3.ForeColor = System.Drawing.Color.Red
        Me.labLNo3.Location = New System.Drawing.Point(32, 256)
        Me.labLNo3.Name = "labLNo3"
        Me.labLNo3.Size = New System.Drawing.Size(128, 16)
        Me.labLNo3.TabIndex = 27
        Me.labLNo3.Text = "Label78"
        Me.labLNo3.Visible = False
        '
        'labLNo2
        '
        Me.labLNo2.BackColor = System.Drawing.Color.Black
        Me.labLNo2.ForeColor = System.Drawing.Color.Red
        Me.labLNo2.Location = New System.Drawing.Point(32, 152)
        Me.labLNo2.Name = "labLNo2"
        Me.labLNo2.Size = New System.Drawing.Size(128, 16)
        Me.labLNo2.TabIndex = 26
        Me.labLNo2.Text = "Label78"
        Me.labLNo2.Visible = False
        '
        'labLNo1
        '
        Me.labLNo1.BackColor = System.Drawing.Color.Black
        Me.labLNo1.ForeColor = System.Drawing.Color.Red
        Me.labLNo1.Location = New System.Drawing.Point(32, 40)
        Me.labLNo1.Name = "labLNo1"
        Me.labLNo1.Size = New System.Drawing.Size(128, 16)
        Me.labLNo1.TabIndex = 25
        Me.labLNo1.Text = "Label78"
        Me.labLNo1.Visible = False
        '
        'txtLevelCode1
        '
        Me.txtLevelCode1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLevelCode1.Location = New System.Drawing.Point(40, 80)
        Me.txtLevelCode1.Name = "txtLevelCode1"
        Me.txtLevelCode1.Size = New System.Drawing.Size(64, 14)
        Me.txtLevelCode1.TabIndex = 16
        Me.txtLevelCode1.Tag = "1"
        Me.txtLevelCode1.Text = ""
        '
        'labLevel1
        '
        Me.labLevel1.BackColor = System.Drawing.Color.Black
        Me.labLevel1.Location = New System.Drawing.Point(8, 80)
        Me.labLevel1.Name = "labLevel1"
        Me.labLevel1.Size = New System.Drawing.Size(32, 16)
        Me.labLevel1.TabIndex = 15
        Me.labLevel1.Text = "编号"
        '
        'txtLevelCode3
        '
        Me.txtLevelCode3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLevelCode3.Location = New System.Drawing.Point(40, 288)
        Me.txtLevelCode3.Name = "txtLevelCode3"
        Me.txtLevelCode3.Size = New System.Drawing.Size(64, 14)
        Me.txtLevelCode3.TabIndex = 22
        Me.txtLevelCode3.Tag = "3"
        Me.txtLevelCode3.Text = ""
        '
        'labLevel3
        '
        Me.labLevel3.BackColor = System.Drawing.Color.Black
        Me.labLevel3.Location = New System.Drawing.Point(8, 288)
        Me.labLevel3.Name = "labLevel3"
        Me.labLevel3.Size = New System.Drawing.Size(32, 16)
        Me.labLevel3.TabIndex = 13
        Me.labLevel3.Text = "编号"
        '
        'txtLevelCode2
        '
        Me.txtLevelCode2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLevelCode2.Location = New System.Drawing.Point(40, 184)
        Me.txtLevelCode2.Name = "txtLevelCode2"
        Me.txtLevelCode2.Size = New System.Drawing.Size(64, 14)
        Me.txtLevelCode2.TabIndex = 19
        Me.txtLevelCode2.Tag = "2"
        Me.txtLevelCode2.Text = ""
        '
        'labLevel2
        '
        Me.labLevel2.BackColor = System.Drawing.Color.Black
        Me.labLevel2.Location = New System.Drawing.Point(8, 184)
        Me.labLevel2.Name = "labLevel2"
        Me.labLevel2.Size = New System.Drawing.Size(32, 16)
        Me.labLevel2.TabIndex = 11
        Me.labLevel2.Text = "编号"
        '
        'txtSteelLevel3
        '
        Me.txtSteelLevel3.Location = New System.Drawing.Point(40, 304)
        Me.txtSteelLevel3.Name = "txtSteelLevel3"
        Me.txtSteelLevel3.Size = New System.Drawing.Size(64, 21)
        Me.txtSteelLevel3.TabIndex = 23
        Me.txtSteelLevel3.Tag = "3"
        Me.txtSteelLevel3.Text = ""
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(104, 104)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(32, 16)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "范围"
        '
        'txtBoundLevel1
        '
        Me.txtBoundLevel1.Location = New System.Drawing.Point(136, 96)
        Me.txtBoundLevel1.Name = "txtBoundLevel1"
        Me.txtBoundLevel1.Size = New System.Drawing.Size(40, 21)
        Me.txtBoundLevel1.TabIndex = 18
        Me.txtBoundLevel1.Tag = "1"
        Me.txtBoundLevel1.Text = ""
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 104)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(32, 16)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "类型:"
        '
        'txtSteelLevel2
        '
        Me.txtSteelLevel2.Location = New System.Drawing.Point(40, 200)
        Me.txtSteelLevel2.Name = "txtSteelLevel2"
        Me.txtSteelLevel2.Size = New System.Drawing.Size(64, 21)
        Me.txtSteelLevel2.TabIndex = 20
        Me.txtSteelLevel2.Tag = "2"
        Me.txtSteelLevel2.Text = ""
        '
        'ctlSteelLevel3
        '
        Me.ctlSteelLevel3.Location = New System.Drawing.Point(8, 224)
        Me.ctlSteelLevel3.Name = "ctlSteelLevel3"
        Me.ctlSteelLevel3.Size = New System.Drawing.Size(168, 80)
        Me.ctlSteelLevel3.TabIndex = 3
        Me.ctlSteelLevel3.Tag = "3"
        '
        'ctlSteelLevel2
        '
        Me.ctlSteelLevel2.Location = New System.Drawing.Point(8, 120)
        Me.ctlSteelLevel2.Name = "ctlSteelLevel2"
        Me.ctlSteelLevel2.Size = New System.Drawing.Size(168, 80)
        Me.ctlSteelLevel2.TabIndex = 1
        Me.ctlSteelLevel2.Tag = "2"
        '
        'ctlSteelLevel1
        '
        Me.ctlSteelLevel1.Location = New System.Drawing.Point(8, 16)
        Me.ctlSteelLevel1.Name = "ctlSteelLevel1"
        Me.ctlSteelLevel1.Size = New System.Drawing.Size(168, 80)
        Me.ctlSteelLevel1.TabIndex = 0
        Me.ctlSteelLevel1.Tag = "1"
        '
        'txtSteelLevel1
        '
        Me.txtSteelLevel1.Location = New System.Drawing.Point(40, 96)
        Me.txtSteelLevel1.Name = "txtSteelLevel1"
        Me.txtSteelLevel1.Size = New System.Drawing.Size(64, 21)
        Me.txtSteelLevel1.TabIndex = 17
        Me.txtSteelLevel1.Tag = "1"
        Me.txtSteelLevel1.Text = ""
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(8, 208)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(32, 16)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "类型"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(104, 208)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(32, 16)
        Me.Label8.TabIndex = 8
        Me.Label8.Text = "范围"
        '
        'txtBoundLevel2
        '
        Me.txtBoundLevel2.Location = New System.Drawing.Point(136, 200)
        Me.txtBoundLevel2.Name = "txtBoundLevel2"
        Me.txtBoundLevel2.Size = New System.Drawing.Size(40, 21)
        Me.txtBoundLevel2.TabIndex = 21
        Me.txtBoundLevel2.Tag = "2"
        Me.txtBoundLevel2.Text = ""
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(104, 312)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(32, 16)
        Me.Label9.TabIndex = 8
        Me.Label9.Text = "范围"
        '
        'txtBoundLevel3
        '
        Me.txtBoundLevel3.Location = New System.Drawing.Point(136, 304)
        Me.txtBoundLevel3.Name = "txtBoundLevel3"
        Me.txtBoundLevel3.Size = New System.Drawing.Size(40, 21)
        Me.txtBoundLevel3.TabIndex = 24
        Me.txtBoundLevel3.Tag = "3"
        Me.txtBoundLevel3.Text = ""
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(8, 312)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(32, 16)
        Me.Label14.TabIndex = 6
        Me.Label14.Text = "类型"
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.Black
        Me.TabPage1.Controls.Add(Me.GroupBox6)
        Me.TabPage1.Controls.Add(Me.GroupBox7)
        Me.TabPage1.Controls.Add(Me.GroupBox5)
        Me.TabPage1.Location = New System.Drawing.Point(4, 24)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(576, 332)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "竖直筋参数"
        '
        'GroupBox6
        '
        Me.GroupBox6.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.GroupBox6.Controls.Add(Me.vsbarLengthwaysT)
        Me.GroupBox6.Controls.Add(Me.labSTNo3)
        Me.GroupBox6.Controls.Add(Me.labSTNo2)
        Me.GroupBox6.Controls.Add(Me.labSTNo1)
        Me.GroupBox6.Controls.Add(Me.txtLengthwaysCodeT1)
        Me.GroupBox6.Controls.Add(Me.labLengthwaysT1)
        Me.GroupBox6.Controls.Add(Me.txtLengthwaysCodeT3)
        Me.GroupBox6.Controls.Add(Me.labLengthwaysT3)
        Me.GroupBox6.Controls.Add(Me.txtLengthwaysCodeT2)
        Me.GroupBox6.Controls.Add(Me.labLengthwaysT2)
        Me.GroupBox6.Controls.Add(Me.txtSteellengthwaysT3)
        Me.GroupBox6.Controls.Add(Me.ctlSteelLengthwaysT3)
        Me.GroupBox6.Controls.Add(Me.ctlSteelLengthwaysT2)
        Me.GroupBox6.Controls.Add(Me.ctlSteelLengthwaysT1)
        Me.GroupBox6.Controls.Add(Me.Label42)
        Me.GroupBox6.Controls.Add(Me.txtBoundLengthwaysT1)
        Me.GroupBox6.Controls.Add(Me.Label43)
        Me.GroupBox6.Controls.Add(Me.txtSteellengthwaysT1)
        Me.GroupBox6.Controls.Add(Me.Label44)
        Me.GroupBox6.Controls.Add(Me.txtBoundLengthwaysT2)
        Me.GroupBox6.Controls.Add(Me.Label45)
        Me.GroupBox6.Controls.Add(Me.txtSteellengthwaysT2)
        Me.GroupBox6.Controls.Add(Me.txtBoundLengthwaysT3)
        Me.GroupBox6.Controls.Add(Me.Label46)
        Me.GroupBox6.Controls.Add(Me.Label47)
        Me.GroupBox6.ForeColor = System.Drawing.Color.Aqua
        Me.GroupBox6.Location = New System.Drawing.Point(184, 0)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(184, 336)
        Me.GroupBox6.TabIndex = 7
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "设置洞口上端竖直筋"
        '
        'vsbarLengthwaysT
        '
        Me.vsbarLengthwaysT.Location = New System.Drawing.Point(176, 16)
        Me.vsbarLengthwaysT.Maximum = 20
        Me.vsbarLengthwaysT.Minimum = 1
        Me.vsbarLengthwaysT.Name = "vsbarLengthwaysT"
        Me.vsbarLengthwaysT.Size = New System.Drawing.Size(8, 288)
        Me.vsbarLengthwaysT.TabIndex = 31
        Me.vsbarLengthwaysT.Value = 1
        '
        'labSTNo3
        '
        Me.labSTNo3.BackColor = System.Drawing.Color.Black
        Me.labSTNo3.ForeColor = System.Drawing.Color.Red
        Me.labSTNo3.Location = New System.Drawing.Point(32, 256)
        Me.labSTNo3.Name = "labSTNo3"
        Me.labSTNo3.Size = New System.Drawing.Size(128, 16)
        Me.labSTNo3.TabIndex = 30
        Me.labSTNo3.Text = "Label78"
        Me.labSTNo3.Visible = False
        '
        'labSTNo2
        '
        Me.labSTNo2.BackColor = System.Drawing.Color.Black
        Me.labSTNo2.ForeColor = System.Drawing.Color.Red
        Me.labSTNo2.Location = New System.Drawing.Point(32, 152)
        Me.labSTNo2.Name = "labSTNo2"
        Me.labSTNo2.Size = New System.Drawing.Size(128, 16)
        Me.labSTNo2.TabIndex = 29
        Me.labSTNo2.Text = "Label78"
        Me.labSTNo2.Visible = False
        '
        'labSTNo1
        '
        Me.labSTNo1.BackColor = System.Drawing.Color.Black
        Me.labSTNo1.ForeColor = System.Drawing.Color.Red
        Me.labSTNo1.Location = New System.Drawing.Point(32, 40)
        Me.labSTNo1.Name = "labSTNo1"
        Me.labSTNo1.Size = New System.Drawing.Size(128, 16)
        Me.labSTNo1.TabIndex = 28
        Me.labSTNo1.Text = "Label78"
        Me.labSTNo1.Visible = False
        '
        'txtLengthwaysCodeT1
        '
        Me.txtLengthwaysCodeT1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLengthwaysCodeT1.Location = New System.Drawing.Point(40, 80)
        Me.txtLengthwaysCodeT1.Name = "txtLengthwaysCodeT1"
        Me.txtLengthwaysCodeT1.Size = New System.Drawing.Size(64, 14)
        Me.txtLengthwaysCodeT1.TabIndex = 16
        Me.txtLengthwaysCodeT1.Tag = "1"
        Me.txtLengthwaysCodeT1.Text = ""
        '
        'labLengthwaysT1
        '
        Me.labLengthwaysT1.BackColor = System.Drawing.Color.Black
        Me.labLengthwaysT1.Location = New System.Drawing.Point(8, 80)
        Me.labLengthwaysT1.Name = "labLengthwaysT1"
        Me.labLengthwaysT1.Size = New System.Drawing.Size(32, 16)
        Me.labLengthwaysT1.TabIndex = 15
        Me.labLengthwaysT1.Text = "编号"
        '
        'txtLengthwaysCodeT3
        '
        Me.txtLengthwaysCodeT3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLengthwaysCodeT3.Location = New System.Drawing.Point(40, 288)
        Me.txtLengthwaysCodeT3.Name = "txtLengthwaysCodeT3"
        Me.txtLengthwaysCodeT3.Size = New System.Drawing.Size(64, 14)
        Me.txtLengthwaysCodeT3.TabIndex = 25
        Me.txtLengthwaysCodeT3.Tag = "3"
        Me.txtLengthwaysCodeT3.Text = ""
        '
        'labLengthwaysT3
        '
        Me.labLengthwaysT3.BackColor = System.Drawing.Color.Black
        Me.labLengthwaysT3.Location = New System.Drawing.Point(8, 288)
        Me.labLengthwaysT3.Name = "labLengthwaysT3"
        Me.labLengthwaysT3.Size = New System.Drawing.Size(32, 16)
        Me.labLengthwaysT3.TabIndex = 13
        Me.labLengthwaysT3.Text = "编号"
        '
        'txtLengthwaysCodeT2
        '
        Me.txtLengthwaysCodeT2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLengthwaysCodeT2.Location = New System.Drawing.Point(40, 184)
        Me.txtLengthwaysCodeT2.Name = "txtLengthwaysCodeT2"
        Me.txtLengthwaysCodeT2.Size = New System.Drawing.Size(64, 14)
        Me.txtLengthwaysCodeT2.TabIndex = 22
        Me.txtLengthwaysCodeT2.Tag = "2"
        Me.txtLengthwaysCodeT2.Text = ""
        '
        'labLengthwaysT2
        '
        Me.labLengthwaysT2.BackColor = System.Drawing.Color.Black
        Me.labLengthwaysT2.Location = New System.Drawing.Point(8, 184)
        Me.labLengthwaysT2.Name = "labLengthwaysT2"
        Me.labLengthwaysT2.Size = New System.Drawing.Size(32, 16)
        Me.labLengthwaysT2.TabIndex = 11
        Me.labLengthwaysT2.Text = "编号"
        '
        'txtSteellengthwaysT3
        '
        Me.txtSteellengthwaysT3.Location = New System.Drawing.Point(40, 304)
        Me.txtSteellengthwaysT3.Name = "txtSteellengthwaysT3"
        Me.txtSteellengthwaysT3.Size = New System.Drawing.Size(64, 21)
        Me.txtSteellengthwaysT3.TabIndex = 26
        Me.txtSteellengthwaysT3.Tag = "3"
        Me.txtSteellengthwaysT3.Text = ""
        '
        'ctlSteelLengthwaysT3
        '
        Me.ctlSteelLengthwaysT3.Location = New System.Drawing.Point(8, 224)
        Me.ctlSteelLengthwaysT3.Name = "ctlSteelLengthwaysT3"
        Me.ctlSteelLengthwaysT3.Size = New System.Drawing.Size(168, 80)
        Me.ctlSteelLengthwaysT3.TabIndex = 2
        Me.ctlSteelLengthwaysT3.Tag = "3"
        '
        'ctlSteelLengthwaysT2
        '
        Me.ctlSteelLengthwaysT2.Location = New System.Drawing.Point(8, 120)
        Me.ctlSteelLengthwaysT2.Name = "ctlSteelLengthwaysT2"
        Me.ctlSteelLengthwaysT2.Size = New System.Drawing.Size(168, 80)
        Me.ctlSteelLengthwaysT2.TabIndex = 1
        Me.ctlSteelLengthwaysT2.Tag = "2"
        '
        'ctlSteelLengthwaysT1
        '
        Me.ctlSteelLengthwaysT1.Location = New System.Drawing.Point(8, 16)
        Me.ctlSteelLengthwaysT1.Name = "ctlSteelLengthwaysT1"
        Me.ctlSteelLengthwaysT1.Size = New System.Drawing.Size(168, 80)
        Me.ctlSteelLengthwaysT1.TabIndex = 0
        Me.ctlSteelLengthwaysT1.Tag = "1"
        '
        'Label42
        '
        Me.Label42.Location = New System.Drawing.Point(8, 104)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(32, 16)
        Me.Label42.TabIndex = 6
        Me.Label42.Text = "类型:"
        '
        'txtBoundLengthwaysT1
        '
        Me.txtBoundLengthwaysT1.Location = New System.Drawing.Point(136, 96)
        Me.txtBoundLengthwaysT1.Name = "txtBoundLengthwaysT1"
        Me.txtBoundLengthwaysT1.Size = New System.Drawing.Size(40, 21)
        Me.txtBoundLengthwaysT1.TabIndex = 21
        Me.txtBoundLengthwaysT1.Tag = "1"
        Me.txtBoundLengthwaysT1.Text = ""
        '
        'Label43
        '
        Me.Label43.Location = New System.Drawing.Point(104, 104)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(32, 16)
        Me.Label43.TabIndex = 8
        Me.Label43.Text = "范围"
        '
        'txtSteellengthwaysT1
        '
        Me.txtSteellengthwaysT1.Location = New System.Drawing.Point(40, 96)
        Me.txtSteellengthwaysT1.Name = "txtSteellengthwaysT1"
        Me.txtSteellengthwaysT1.Size = New System.Drawing.Size(64, 21)
        Me.txtSteellengthwaysT1.TabIndex = 20
        Me.txtSteellengthwaysT1.Tag = "1"
        Me.txtSteellengthwaysT1.Text = ""
        '
        'Label44
        '
        Me.Label44.Location = New System.Drawing.Point(8, 208)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(32, 16)
        Me.Label44.TabIndex = 6
        Me.Label44.Text = "类型:"
        '
        'txtBoundLengthwaysT2
        '
        Me.txtBoundLengthwaysT2.Location = New System.Drawing.Point(136, 200)
        Me.txtBoundLengthwaysT2.Name = "txtBoundLengthwaysT2"
        Me.txtBoundLengthwaysT2.Size = New System.Drawing.Size(40, 21)
        Me.txtBoundLengthwaysT2.TabIndex = 24
        Me.txtBoundLengthwaysT2.Tag = "2"
        Me.txtBoundLengthwaysT2.Text = ""
        '
        'Label45
        '
        Me.Label45.Location = New System.Drawing.Point(104, 208)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(32, 16)
        Me.Label45.TabIndex = 8
        Me.Label45.Text = "范围"
        '
        'txtSteellengthwaysT2
        '
        Me.txtSteellengthwaysT2.Location = New System.Drawing.Point(40, 200)
        Me.txtSteellengthwaysT2.Name = "txtSteellengthwaysT2"
        Me.txtSteellengthwaysT2.Size = New System.Drawing.Size(64, 21)
        Me.txtSteellengthwaysT2.TabIndex = 23
        Me.txtSteellengthwaysT2.Tag = "2"
        Me.txtSteellengthwaysT2.Text = ""
        '
        'txtBoundLengthwaysT3
        '
        Me.txtBoundLengthwaysT3.Location = New System.Drawing.Point(136, 304)
        Me.txtBoundLengthwaysT3.Name = "txtBoundLengthwaysT3"
        Me.txtBoundLengthwaysT3.Size = New System.Drawing.Size(40, 21)
        Me.txtBoundLengthwaysT3.TabIndex = 27
        Me.txtBoundLengthwaysT3.Tag = "3"
        Me.txtBoundLengthwaysT3.Text = ""
        '
        'Label46
        '
        Me.Label46.Location = New System.Drawing.Point(8, 312)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(40, 16)
        Me.Label46.TabIndex = 6
        Me.Label46.Text = "类型:"
        '
        'Label47
        '
        Me.Label47.Location = New System.Drawing.Point(104, 312)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(32, 16)
        Me.Label47.TabIndex = 8
        Me.Label47.Text = "范围"
        '
        'GroupBox7
        '
        Me.GroupBox7.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.GroupBox7.Controls.Add(Me.vsbarLengthways)
        Me.GroupBox7.Controls.Add(Me.labSNo1)
        Me.GroupBox7.Controls.Add(Me.labSNo3)
        Me.GroupBox7.Controls.Add(Me.labSNo2)
        Me.GroupBox7.Controls.Add(Me.txtLengthwaysCode3)
        Me.GroupBox7.Controls.Add(Me.labLengthways3)
        Me.GroupBox7.Controls.Add(Me.txtLengthwaysCode2)
        Me.GroupBox7.Controls.Add(Me.labLengthways2)
        Me.GroupBox7.Controls.Add(Me.txtLengthwaysCode1)
        Me.GroupBox7.Controls.Add(Me.labLengthways1)
        Me.GroupBox7.Controls.Add(Me.txtSteellengthways3)
        Me.GroupBox7.Controls.Add(Me.Label48)
        Me.GroupBox7.Controls.Add(Me.txtBoundLengthways1)
        Me.GroupBox7.Controls.Add(Me.Label49)
        Me.GroupBox7.Controls.Add(Me.txtSteellengthways2)
        Me.GroupBox7.Controls.Add(Me.ctlSteelLengthways3)
        Me.GroupBox7.Controls.Add(Me.ctlSteelLengthways2)
        Me.GroupBox7.Controls.Add(Me.ctlSteelLengthways1)
        Me.GroupBox7.Controls.Add(Me.txtSteellengthways1)
        Me.GroupBox7.Controls.Add(Me.Label50)
        Me.GroupBox7.Controls.Add(Me.Label51)
        Me.GroupBox7.Controls.Add(Me.txtBoundLengthways2)
        Me.GroupBox7.Controls.Add(Me.Label52)
        Me.GroupBox7.Controls.Add(Me.txtBoundLengthways3)
        Me.GroupBox7.Controls.Add(Me.Label53)
        Me.GroupBox7.Controls.Add(Me.Label78)
        Me.GroupBox7.Controls.Add(Me.Label79)
        Me.GroupBox7.ForeColor = System.Drawing.Color.Aqua
        Me.GroupBox7.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(184, 336)
        Me.GroupBox7.TabIndex = 6
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "设置通长竖直筋"
        '
        'vsbarLengthways
        '
        Me.vsbarLengthways.Location = New System.Drawing.Point(176, 16)
        Me.vsbarLengthways.Maximum = 20
        Me.vsbarLengthways.Minimum = 1
        Me.vsbarLengthways.Name = "vsbarLengthways"
        Me.vsbarLengthways.Size = New System.Drawing.Size(8, 288)
        Me.vsbarLengthways.TabIndex = 29
        Me.vsbarLengthways.Value = 1
        '
        'labSNo1
        '
        Me.labSNo1.BackColor = System.Drawing.Color.Black
        Me.labSNo1.ForeColor = System.Drawing.Color.Red
        Me.labSNo1.Location = New System.Drawing.Point(32, 40)
        Me.labSNo1.Name = "labSNo1"
        Me.labSNo1.Size = New System.Drawing.Size(128, 16)
        Me.labSNo1.TabIndex = 28
        Me.labSNo1.Text = "Label78"
        Me.labSNo1.Visible = False
        '
        'labSNo3
        '
        Me.labSNo3.BackColor = System.Drawing.Color.Black
        Me.labSNo3.ForeColor = System.Drawing.Color.Red
        Me.labSNo3.Location = New System.Drawing.Point(32, 256)
        Me.labSNo3.Name = "labSNo3"
        Me.labSNo3.Size = New System.Drawing.Size(128, 16)
        Me.labSNo3.TabIndex = 27
        Me.labSNo3.Text = "Label78"
        Me.labSNo3.Visible = False
        '
        'labSNo2
        '
        Me.labSNo2.BackColor = System.Drawing.Color.Black
        Me.labSNo2.ForeColor = System.Drawing.Color.Red
        Me.labSNo2.Location = New System.Drawing.Point(32, 152)
        Me.labSNo2.Name = "labSNo2"
        Me.labSNo2.Size = New System.Drawing.Size(128, 16)
        Me.labSNo2.TabIndex = 26
        Me.labSNo2.Text = "Label78"
        Me.labSNo2.Visible = False
        '
        'txtLengthwaysCode3
        '
        Me.txtLengthwaysCode3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLengthwaysCode3.Location = New System.Drawing.Point(40, 288)
        Me.txtLengthwaysCode3.Name = "txtLengthwaysCode3"
        Me.txtLengthwaysCode3.Size = New System.Drawing.Size(64, 14)
        Me.txtLengthwaysCode3.TabIndex = 16
        Me.txtLengthwaysCode3.Tag = "3"
        Me.txtLengthwaysCode3.Text = ""
        '
        'labLengthways3
        '
        Me.labLengthways3.BackColor = System.Drawing.Color.Black
        Me.labLengthways3.Location = New System.Drawing.Point(8, 288)
        Me.labLengthways3.Name = "labLengthways3"
        Me.labLengthways3.Size = New System.Drawing.Size(32, 16)
        Me.labLengthways3.TabIndex = 13
        Me.labLengthways3.Text = "编号"
        '
        'txtLengthwaysCode2
        '
        Me.txtLengthwaysCode2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLengthwaysCode2.Location = New System.Drawing.Point(40, 184)
        Me.txtLengthwaysCode2.Name = "txtLengthwaysCode2"
        Me.txtLengthwaysCode2.Size = New System.Drawing.Size(64, 14)
        Me.txtLengthwaysCode2.TabIndex = 13
        Me.txtLengthwaysCode2.Tag = "2"
        Me.txtLengthwaysCode2.Text = ""
        '
        'labLengthways2
        '
        Me.labLengthways2.BackColor = System.Drawing.Color.Black
        Me.labLengthways2.Location = New System.Drawing.Point(8, 184)
        Me.labLengthways2.Name = "labLengthways2"
        Me.labLengthways2.Size = New System.Drawing.Size(32, 16)
        Me.labLengthways2.TabIndex = 11
        Me.labLengthways2.Text = "编号"
        '
        'txtLengthwaysCode1
        '
        Me.txtLengthwaysCode1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLengthwaysCode1.Location = New System.Drawing.Point(40, 80)
        Me.txtLengthwaysCode1.Name = "txtLengthwaysCode1"
        Me.txtLengthwaysCode1.Size = New System.Drawing.Size(64, 14)
        Me.txtLengthwaysCode1.TabIndex = 10
        Me.txtLengthwaysCode1.Tag = "1"
        Me.txtLengthwaysCode1.Text = ""
        '
        'labLengthways1
        '
        Me.labLengthways1.BackColor = System.Drawing.Color.Black
        Me.labLengthways1.Location = New System.Drawing.Point(8, 80)
        Me.labLengthways1.Name = "labLengthways1"
        Me.labLengthways1.Size = New System.Drawing.Size(32, 16)
        Me.labLengthways1.TabIndex = 9
        Me.labLengthways1.Text = "编号"
        '
        'txtSteellengthways3
        '
        Me.txtSteellengthways3.Location = New System.Drawing.Point(40, 304)
        Me.txtSteellengthways3.Name = "txtSteellengthways3"
        Me.txtSteellengthways3.Size = New System.Drawing.Size(64, 21)
        Me.txtSteellengthways3.TabIndex = 17
        Me.txtSteellengthways3.Tag = "3"
        Me.txtSteellengthways3.Text = ""
        '
        'Label48
        '
        Me.Label48.Location = New System.Drawing.Point(104, 104)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(32, 16)
        Me.Label48.TabIndex = 8
        Me.Label48.Text = "范围"
        '
        'txtBoundLengthways1
        '
        Me.txtBoundLengthways1.Location = New System.Drawing.Point(136, 96)
        Me.txtBoundLengthways1.Name = "txtBoundLengthways1"
        Me.txtBoundLengthways1.Size = New System.Drawing.Size(40, 21)
        Me.txtBoundLengthways1.TabIndex = 12
        Me.txtBoundLengthways1.Tag = "1"
        Me.txtBoundLengthways1.Text = ""
        '
        'Label49
        '
        Me.Label49.Location = New System.Drawing.Point(8, 104)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(32, 16)
        Me.Label49.TabIndex = 6
        Me.Label49.Text = "类型:"
        '
        'txtSteellengthways2
        '
        Me.txtSteellengthways2.Location = New System.Drawing.Point(40, 200)
        Me.txtSteellengthways2.Name = "txtSteellengthways2"
        Me.txtSteellengthways2.Size = New System.Drawing.Size(64, 21)
        Me.txtSteellengthways2.TabIndex = 14
        Me.txtSteellengthways2.Tag = "2"
        Me.txtSteellengthways2.Text = ""
        '
        'ctlSteelLengthways3
        '
        Me.ctlSteelLengthways3.Location = New System.Drawing.Point(8, 224)
        Me.ctlSteelLengthways3.Name = "ctlSteelLengthways3"
        Me.ctlSteelLengthways3.Size = New System.Drawing.Size(168, 80)
        Me.ctlSteelLengthways3.TabIndex = 3
        Me.ctlSteelLengthways3.Tag = "3"
        '
        'ctlSteelLengthways2
        '
        Me.ctlSteelLengthways2.Location = New System.Drawing.Point(8, 120)
        Me.ctlSteelLengthways2.Name = "ctlSteelLengthways2"
        Me.ctlSteelLengthways2.Size = New System.Drawing.Size(168, 80)
        Me.ctlSteelLengthways2.TabIndex = 1
        Me.ctlSteelLengthways2.Tag = "2"
        '
        'ctlSteelLengthways1
        '
        Me.ctlSteelLengthways1.Location = New System.Drawing.Point(8, 16)
        Me.ctlSteelLengthways1.Name = "ctlSteelLengthways1"
        Me.ctlSteelLengthways1.Size = New System.Drawing.Size(168, 80)
        Me.ctlSteelLengthways1.TabIndex = 0
        Me.ctlSteelLengthways1.Tag = "1"
        '
        'txtSteellengthways1
        '
        Me.txtSteellengthways1.Location = New System.Drawing.Point(40, 96)
        Me.txtSteellengthways1.Name = "txtSteellengthways1"
        Me.txtSteellengthways1.Size = New System.Drawing.Size(64, 21)
        Me.txtSteellengthways1.TabIndex = 11
        Me.txtSteellengthways1.Tag = "1"
        Me.txtSteellengthways1.Text = ""
        '
        'Label50
        '
        Me.Label50.Location = New System.Drawing.Point(8, 208)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(32, 16)
        Me.Label50.TabIndex = 6
        Me.Label50.Text = "类型"
        '
        'Label51
        '
        Me.Label51.Location = New System.Drawing.Point(104, 208)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(32, 16)
        Me.Label51.TabIndex = 8
        Me.Label51.Text = "范围"
        '
        'txtBoundLengthways2
        '
        Me.txtBoundLengthways2.Location = New System.Drawing.Point(136, 200)
        Me.txtBoundLengthways2.Name = "txtBoundLengthways2"
        Me.txtBoundLengthways2.Size = New System.Drawing.Size(40, 21)
        Me.txtBoundLengthways2.TabIndex = 15
        Me.txtBoundLengthways2.Tag = "2"
        Me.txtBoundLengthways2.Text = ""
        '
        'Label52
        '
        Me.Label52.Location = New System.Drawing.Point(104, 312)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(32, 16)
        Me.Label52.TabIndex = 8
        Me.Label52.Text = "范围"
        '
        'txtBoundLengthways3
        '
        Me.txtBoundLengthways3.Location = New System.Drawing.Point(136, 304)
        Me.txtBoundLengthways3.Name = "txtBoundLengthways3"
        Me.txtBoundLengthways3.Size = New System.Drawing.Size(40, 21)
        Me.txtBoundLengthways3.TabIndex = 18
        Me.txtBoundLengthways3.Tag = "3"
        Me.txtBoundLengthways3.Text = ""
        '
        'Label53
        '
        Me.Label53.Location = New System.Drawing.Point(8, 312)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(32, 16)
        Me.Label53.TabIndex = 6
        Me.Label53.Text = "类型"
        '
        'Label78
        '
        Me.Label78.BackColor = System.Drawing.Color.Black
        Me.Label78.ForeColor = System.Drawing.Color.Red
        Me.Label78.Location = New System.Drawing.Point(24, 256)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(128, 16)
        Me.Label78.TabIndex = 27
        Me.Label78.Text = "Label78"
        Me.Label78.Visible = False
        '
        'Label79
        '
        Me.Label79.BackColor = System.Drawing.Color.Black
        Me.Label79.ForeColor = System.Drawing.Color.Red
        Me.Label79.Location = New System.Drawing.Point(24, 152)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(128, 16)
        Me.Label79.TabIndex = 26
        Me.Label79.Text = "Label78"
        Me.Label79.Visible = False
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.GroupBox5.Controls.Add(Me.vsbarLengthwaysD)
        Me.GroupBox5.Controls.Add(Me.labSDNo2)
        Me.GroupBox5.Controls.Add(Me.labSDNo3)
        Me.GroupBox5.Controls.Add(Me.labSDNo1)
        Me.GroupBox5.Controls.Add(Me.txtLengthwaysCodeD1)
        Me.GroupBox5.Controls.Add(Me.labLengthwaysD1)
        Me.GroupBox5.Controls.Add(Me.txtLengthwaysCodeD3)
        Me.GroupBox5.Controls.Add(Me.labLengthwaysD3)
        Me.GroupBox5.Controls.Add(Me.txtLengthwaysCodeD2)
        Me.GroupBox5.Controls.Add(Me.labLengthwaysD2)
        Me.GroupBox5.Controls.Add(Me.txtSteellengthwaysD2)
        Me.GroupBox5.Controls.Add(Me.txtSteellengthwaysD3)
        Me.GroupBox5.Controls.Add(Me.ctlSteelLengthwaysD3)
        Me.GroupBox5.Controls.Add(Me.ctlSteelLengthwaysD2)
        Me.GroupBox5.Controls.Add(Me.ctlSteelLengthwaysD1)
        Me.GroupBox5.Controls.Add(Me.txtBoundLengthwaysD3)
        Me.GroupBox5.Controls.Add(Me.Label27)
        Me.GroupBox5.Controls.Add(Me.Label28)
        Me.GroupBox5.Controls.Add(Me.txtBoundLengthwaysD2)
        Me.GroupBox5.Controls.Add(Me.Label29)
        Me.GroupBox5.Controls.Add(Me.Label34)
        Me.GroupBox5.Controls.Add(Me.txtBoundLengthwaysD1)
        Me.GroupBox5.Controls.Add(Me.txtSteellengthwaysD1)
        Me.GroupBox5.Controls.Add(Me.Label35)
        Me.GroupBox5.Controls.Add(Me.Label41)
        Me.GroupBox5.ForeColor = System.Drawing.Color.Aqua
        Me.GroupBox5.Location = New System.Drawing.Point(368, 0)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(184, 336)
        Me.GroupBox5.TabIndex = 8
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "设置洞口下端竖直筋"
        '
        'vsbarLengthwaysD
        '
        Me.vsbarLengthwaysD.Location = New System.Drawing.Point(176, 16)
        Me.vsbarLengthwaysD.Maximum = 20
        Me.vsbarLengthwaysD.Minimum = 1
        Me.vsbarLengthwaysD.Name = "vsbarLengthwaysD"
        Me.vsbarLengthwaysD.Size = New System.Drawing.Size(8, 288)
        Me.vsbarLengthwaysD.TabIndex = 29
        Me.vsbarLengthwaysD.Value = 1
        '
        'labSDNo2
        '
        Me.labSDNo2.BackColor = System.Drawing.Color.Black
        Me.labSDNo2.ForeColor = System.Drawing.Color.Red
        Me.labSDNo2.Location = New System.Drawing.Point(28, 152)
        Me.labSDNo2.Name = "labSDNo2"
        Me.labSDNo2.Size = New System.Drawing.Size(128, 16)
        Me.labSDNo2.TabIndex = 28
        Me.labSDNo2.Text = "Label78"
        Me.labSDNo2.Visible = False
        '
        'labSDNo3
        '
        Me.labSDNo3.BackColor = System.Drawing.Color.Black
        Me.labSDNo3.ForeColor = System.Drawing.Color.Red
        Me.labSDNo3.Location = New System.Drawing.Point(28, 256)
        Me.labSDNo3.Name = "labSDNo3"
        Me.labSDNo3.Size = New System.Drawing.Size(128, 16)
        Me.labSDNo3.TabIndex = 27
        Me.labSDNo3.Text = "Label78"
        Me.labSDNo3.Visible = False
        '
        'labSDNo1
        '
        Me.labSDNo1.BackColor = System.Drawing.Color.Black
        Me.labSDNo1.ForeColor = System.Drawing.Color.Red
        Me.labSDNo1.Location = New System.Drawing.Point(28, 40)
        Me.labSDNo1.Name = "labSDNo1"
        Me.labSDNo1.Size = New System.Drawing.Size(128, 16)
        Me.labSDNo1.TabIndex = 26
        Me.labSDNo1.Text = "Label78"
        Me.labSDNo1.Visible = False
        '
        'txtLengthwaysCodeD1
        '
        Me.txtLengthwaysCodeD1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLengthwaysCodeD1.Location = New System.Drawing.Point(40, 80)
        Me.txtLengthwaysCodeD1.Name = "txtLengthwaysCodeD1"
        Me.txtLengthwaysCodeD1.Size = New System.Drawing.Size(64, 14)
        Me.txtLengthwaysCodeD1.TabIndex = 16
        Me.txtLengthwaysCodeD1.Tag = "1"
        Me.txtLengthwaysCodeD1.Text = ""
        '
        'labLengthwaysD1
        '
        Me.labLengthwaysD1.BackColor = System.Drawing.Color.Black
        Me.labLengthwaysD1.Location = New System.Drawing.Point(8, 80)
        Me.labLengthwaysD1.Name = "labLengthwaysD1"
        Me.labLengthwaysD1.Size = New System.Drawing.Size(32, 16)
        Me.labLengthwaysD1.TabIndex = 15
        Me.labLengthwaysD1.Text = "编号"
        '
        'txtLengthwaysCodeD3
        '
        Me.txtLengthwaysCodeD3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLengthwaysCodeD3.Location = New System.Drawing.Point(40, 288)
        Me.txtLengthwaysCodeD3.Name = "txtLengthwaysCodeD3"
        Me.txtLengthwaysCodeD3.Size = New System.Drawing.Size(64, 14)
        Me.txtLengthwaysCodeD3.TabIndex = 14
        Me.txtLengthwaysCodeD3.Tag = "3"
        Me.txtLengthwaysCodeD3.Text = ""
        '
        'labLengthwaysD3
        '
        Me.labLengthwaysD3.BackColor = System.Drawing.Color.Black
        Me.labLengthwaysD3.Location = New System.Drawing.Point(8, 288)
        Me.labLengthwaysD3.Name = "labLengthwaysD3"
        Me.labLengthwaysD3.Size = New System.Drawing.Size(32, 16)
        Me.labLengthwaysD3.TabIndex = 13
        Me.labLengthwaysD3.Text = "编号"
        '
        'txtLengthwaysCodeD2
        '
        Me.txtLengthwaysCodeD2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLengthwaysCodeD2.Location = New System.Drawing.Point(40, 184)
        Me.txtLengthwaysCodeD2.Name = "txtLengthwaysCodeD2"
        Me.txtLengthwaysCodeD2.Size = New System.Drawing.Size(64, 14)
        Me.txtLengthwaysCodeD2.TabIndex = 12
        Me.txtLengthwaysCodeD2.Tag = "2"
        Me.txtLengthwaysCodeD2.Text = ""
        '
        'labLengthwaysD2
        '
        Me.labLengthwaysD2.BackColor = System.Drawing.Color.Black
        Me.labLengthwaysD2.Location = New System.Drawing.Point(8, 184)
        Me.labLengthwaysD2.Name = "labLengthwaysD2"
        Me.labLengthwaysD2.Size = New System.Drawing.Size(32, 16)
        Me.labLengthwaysD2.TabIndex = 11
        Me.labLengthwaysD2.Text = "编号"
        '
        'txtSteellengthwaysD2
        '
        Me.txtSteellengthwaysD2.Location = New System.Drawing.Point(40, 200)
        Me.txtSteellengthwaysD2.Name = "txtSteellengthwaysD2"
        Me.txtSteellengthwaysD2.Size = New System.Drawing.Size(64, 21)
        Me.txtSteellengthwaysD2.TabIndex = 30
        Me.txtSteellengthwaysD2.Tag = "2"
        Me.txtSteellengthwaysD2.Text = ""
        '
        'txtSteellengthwaysD3
        '
        Me.txtSteellengthwaysD3.Location = New System.Drawing.Point(40, 304)
        Me.txtSteellengthwaysD3.Name = "txtSteellengthwaysD3"
        Me.txtSteellengthwaysD3.Size = New System.Drawing.Size(64, 21)
        Me.txtSteellengthwaysD3.TabIndex = 32
        Me.txtSteellengthwaysD3.Tag = "3"
        Me.txtSteellengthwaysD3.Text = ""
        '
        'ctlSteelLengthwaysD3
        '
        Me.ctlSteelLengthwaysD3.Location = New System.Drawing.Point(8, 224)
        Me.ctlSteelLengthwaysD3.Name = "ctlSteelLengthwaysD3"
        Me.ctlSteelLengthwaysD3.Size = New System.Drawing.Size(168, 80)
        Me.ctlSteelLengthwaysD3.TabIndex = 2
        Me.ctlSteelLengthwaysD3.Tag = "3"
        '
        'ctlSteelLengthwaysD2
        '
        Me.ctlSteelLengthwaysD2.Location = New System.Drawing.Point(8, 120)
        Me.ctlSteelLengthwaysD2.Name = "ctlSteelLengthwaysD2"
        Me.ctlSteelLengthwaysD2.Size = New System.Drawing.Size(168, 80)
        Me.ctlSteelLengthwaysD2.TabIndex = 1
        Me.ctlSteelLengthwaysD2.Tag = "2"
        '
        'ctlSteelLengthwaysD1
        '
        Me.ctlSteelLengthwaysD1.Location = New System.Drawing.Point(8, 16)
        Me.ctlSteelLengthwaysD1.Name = "ctlSteelLengthwaysD1"
        Me.ctlSteelLengthwaysD1.Size = New System.Drawing.Size(168, 80)
        Me.ctlSteelLengthwaysD1.TabIndex = 0
        Me.ctlSteelLengthwaysD1.Tag = "1"
        '
        'txtBoundLengthwaysD3
        '
        Me.txtBoundLengthwaysD3.Location = New System.Drawing.Point(136, 304)
        Me.txtBoundLengthwaysD3.Name = "txtBoundLengthwaysD3"
        Me.txtBoundLengthwaysD3.Size = New System.Drawing.Size(40, 21)
        Me.txtBoundLengthwaysD3.TabIndex = 33
        Me.txtBoundLengthwaysD3.Tag = "3"
        Me.txtBoundLengthwaysD3.Text = ""
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(8, 312)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(40, 16)
        Me.Label27.TabIndex = 6
        Me.Label27.Text = "类型:"
        '
        'Label28
        '
        Me.Label28.Location = New System.Drawing.Point(104, 312)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(32, 16)
        Me.Label28.TabIndex = 8
        Me.Label28.Text = "范围"
        '
        'txtBoundLengthwaysD2
        '
        Me.txtBoundLengthwaysD2.Location = New System.Drawing.Point(136, 200)
        Me.txtBoundLengthwaysD2.Name = "txtBoundLengthwaysD2"
        Me.txtBoundLengthwaysD2.Size = New System.Drawing.Size(40, 21)
        Me.txtBoundLengthwaysD2.TabIndex = 31
        Me.txtBoundLengthwaysD2.Tag = "2"
        Me.txtBoundLengthwaysD2.Text = ""
        '
        'Label29
        '
        Me.Label29.Location = New System.Drawing.Point(8, 208)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(40, 16)
        Me.Label29.TabIndex = 6
        Me.Label29.Text = "类型:"
        '
        'Label34
        '
        Me.Label34.Location = New System.Drawing.Point(104, 208)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(32, 16)
        Me.Label34.TabIndex = 8
        Me.Label34.Text = "范围"
        '
        'txtBoundLengthwaysD1
        '
        Me.txtBoundLengthwaysD1.Location = New System.Drawing.Point(136, 96)
        Me.txtBoundLengthwaysD1.Name = "txtBoundLengthwaysD1"
        Me.txtBoundLengthwaysD1.Size = New System.Drawing.Size(40, 21)
        Me.txtBoundLengthwaysD1.TabIndex = 29
        Me.txtBoundLengthwaysD1.Tag = "1"
        Me.txtBoundLengthwaysD1.Text = ""
        '
        'txtSteellengthwaysD1
        '
        Me.txtSteellengthwaysD1.Location = New System.Drawing.Point(40, 96)
        Me.txtSteellengthwaysD1.Name = "txtSteellengthwaysD1"
        Me.txtSteellengthwaysD1.Size = New System.Drawing.Size(64, 21)
        Me.txtSteellengthwaysD1.TabIndex = 28
        Me.txtSteellengthwaysD1.Tag = "1"
        Me.txtSteellengthwaysD1.Text = ""
        '
        'Label35
        '
        Me.Label35.Location = New System.Drawing.Point(104, 104)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(32, 16)
        Me.Label35.TabIndex = 8
        Me.Label35.Text = "范围"
        '
        'Label41
        '
        Me.Label41.Location = New System.Drawing.Point(8, 104)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(40, 16)
        Me.Label41.TabIndex = 6
        Me.Label41.Text = "类型:"
        '
        'PromptLabel
        '
        Me.PromptLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PromptLabel.BackColor = System.Drawing.SystemColors.ControlText
        Me.PromptLabel.Location = New System.Drawing.Point(0, 448)
        Me.PromptLabel.Name = "PromptLabel"
        Me.PromptLabel.Size = New System.Drawing.Size(992, 16)
        Me.PromptLabel.TabIndex = 6
        '
        'txtEditWall
        '
        Me.txtEditWall.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEditWall.Location = New System.Drawing.Point(32, 392)
        Me.txtEditWall.Name = "txtEditWall"
        Me.txtEditWall.Size = New System.Drawing.Size(76, 21)
        Me.txtEditWall.TabIndex = 7
        Me.txtEditWall.Text = ""
        Me.txtEditWall.Visible = False
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.ConMenMovePic, Me.MenuItem1, Me.conMenCopy, Me.conMenDel, Me.MenuItem5, Me.MenuItem4, Me.conMenShowAllData, Me.conMenCountPara, Me.MenuItem7, Me.conMenZoom, Me.conMenReduce, Me.conMeninit, Me.MenuItem2, Me.ConMenCountType, Me.MenuItem6, Me.conMenCountSteel})
        '
        'ConMenMovePic
        '
        Me.ConMenMovePic.Index = 0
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
        Me.conMenCopy.Text = "拷贝墙跨"
        '
        'conMenDel
        '
        Me.conMenDel.Index = 3
        Me.conMenDel.Text = "删除墙跨"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 4
        Me.MenuItem5.Text = "-"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 5
        Me.MenuItem4.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.conMenDefSize, Me.conMenCiCunSize})
        Me.MenuItem4.Text = "显示模式"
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
        Me.conMenShowAllData.Text = "显示全部数据"
        '
        'conMenCountPara
        '
        Me.conMenCountPara.Index = 7
        Me.conMenCountPara.Text = "重算参数"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 8
        Me.MenuItem7.Text = "-"
        '
        'conMenZoom
        '
        Me.conMenZoom.Index = 9
        Me.conMenZoom.Text = "图形放大"
        '
        'conMenReduce
        '
        Me.conMenReduce.Index = 10
        Me.conMenReduce.Text = "图形缩小"
        '
        'conMeninit
        '
        Me.conMeninit.Index = 11
        Me.conMeninit.Text = "图形恢复"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 12
        Me.MenuItem2.Text = "-"
        '
        'ConMenCountType
        '
        Me.ConMenCountType.Index = 13
        Me.ConMenCountType.Text = "计算钢筋组"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 14
        Me.MenuItem6.Text = "-"
        '
        'conMenCountSteel
        '
        Me.conMenCountSteel.Index = 15
        Me.conMenCountSteel.Text = "抽取钢筋"
        '
        'WallControl
        '
        Me.ContextMenu = Me.ContextMenu1
        Me.Controls.Add(Me.txtEditWall)
        Me.Controls.Add(Me.ctlTabWall)
        Me.Controls.Add(Me.VScrollBar1)
        Me.Controls.Add(Me.HScrollBar1)
        Me.Controls.Add(Me.PromptLabel)
        Me.Name = "WallControl"
        Me.Size = New System.Drawing.Size(1008, 480)
        Me.ctlTabWall.ResumeLayout(False)
        Me.TabPageJH.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.TabPageSect.ResumeLayout(False)
        Me.TabPagePanel.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.TabPageSteel.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
