<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_CanShuSet
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cfg_BuBanJin As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents panelName As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents btnAddBBJ As System.Windows.Forms.Button
    Friend WithEvents btnDelBBJ As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cfg_ZhiZhuoJin As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents lboxZZJName As System.Windows.Forms.ListBox
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents btnDelZZJ As System.Windows.Forms.Button
    Friend WithEvents btnAddZZJ As System.Windows.Forms.Button
    Friend WithEvents lboxBBJName As System.Windows.Forms.ListBox
    Friend WithEvents ckShowSteelInfor As System.Windows.Forms.CheckBox
    Friend WithEvents ckAutoCountBoard As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmboxBaoHuCeng As System.Windows.Forms.ComboBox
    Friend WithEvents cmbMaxGJDis As System.Windows.Forms.ComboBox
    Friend WithEvents cmboxHollowMJ As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents picZhouXianSe As System.Windows.Forms.PictureBox
    Friend WithEvents picLouBanSe As System.Windows.Forms.PictureBox
    Friend WithEvents picZhiZuoSe As System.Windows.Forms.PictureBox
    Friend WithEvents btnDef As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.cfg_BuBanJin = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.panelName = New System.Windows.Forms.Panel
        Me.lboxBBJName = New System.Windows.Forms.ListBox
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.btnAddBBJ = New System.Windows.Forms.Button
        Me.btnDelBBJ = New System.Windows.Forms.Button
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.btnDef = New System.Windows.Forms.Button
        Me.picLouBanSe = New System.Windows.Forms.PictureBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.picZhiZuoSe = New System.Windows.Forms.PictureBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.picZhouXianSe = New System.Windows.Forms.PictureBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmboxBaoHuCeng = New System.Windows.Forms.ComboBox
        Me.cmbMaxGJDis = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmboxHollowMJ = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.ckShowSteelInfor = New System.Windows.Forms.CheckBox
        Me.ckAutoCountBoard = New System.Windows.Forms.CheckBox
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.cfg_ZhiZhuoJin = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.lboxZZJName = New System.Windows.Forms.ListBox
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.btnDelZZJ = New System.Windows.Forms.Button
        Me.btnAddZZJ = New System.Windows.Forms.Button
        Me.Panel1.SuspendLayout()
        CType(Me.cfg_BuBanJin, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelName.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.cfg_ZhiZhuoJin, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.cfg_BuBanJin)
        Me.Panel1.Controls.Add(Me.panelName)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(354, 231)
        Me.Panel1.TabIndex = 24
        '
        'cfg_BuBanJin
        '
        Me.cfg_BuBanJin.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.cfg_BuBanJin.ColumnInfo = "10,1,0,0,0,0,Columns:"
        Me.cfg_BuBanJin.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cfg_BuBanJin.Location = New System.Drawing.Point(64, 0)
        Me.cfg_BuBanJin.Name = "cfg_BuBanJin"
        Me.cfg_BuBanJin.Size = New System.Drawing.Size(290, 231)
        Me.cfg_BuBanJin.Styles = New C1.Win.C1FlexGrid.CellStyleCollection("Normal{Font:" & _
        "宋体, 9pt;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Fixed{BackColor:Control;ForeColor:ControlText;Border:F" & _
        "lat,1,ControlDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Highlight{BackColor:Highlight;ForeColor:HighlightTex" & _
        "t;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Search{BackColor:Highlight;ForeColor:HighlightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & "F" & _
        "rozen{BackColor:Beige;}" & Global.Microsoft.VisualBasic.ChrW(9) & "EmptyArea{BackColor:AppWorkspace;Border:Flat,1,Co" & _
        "ntrolDarkDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "GrandTotal{BackColor:Black;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subt" & _
        "otal0{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal1{BackColor:ControlDarkD" & _
        "ark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal2{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtot" & _
        "al3{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal4{BackColor:ControlDarkDark;Fore" & _
        "Color:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal5{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9))
        Me.cfg_BuBanJin.TabIndex = 15
        '
        'panelName
        '
        Me.panelName.Controls.Add(Me.lboxBBJName)
        Me.panelName.Controls.Add(Me.Panel3)
        Me.panelName.Dock = System.Windows.Forms.DockStyle.Left
        Me.panelName.Location = New System.Drawing.Point(0, 0)
        Me.panelName.Name = "panelName"
        Me.panelName.Size = New System.Drawing.Size(64, 231)
        Me.panelName.TabIndex = 20
        '
        'lboxBBJName
        '
        Me.lboxBBJName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lboxBBJName.ItemHeight = 12
        Me.lboxBBJName.Location = New System.Drawing.Point(0, 0)
        Me.lboxBBJName.Name = "lboxBBJName"
        Me.lboxBBJName.Size = New System.Drawing.Size(64, 208)
        Me.lboxBBJName.TabIndex = 17
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.btnAddBBJ)
        Me.Panel3.Controls.Add(Me.btnDelBBJ)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(0, 215)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(64, 16)
        Me.Panel3.TabIndex = 20
        '
        'btnAddBBJ
        '
        Me.btnAddBBJ.Location = New System.Drawing.Point(0, 0)
        Me.btnAddBBJ.Name = "btnAddBBJ"
        Me.btnAddBBJ.Size = New System.Drawing.Size(32, 16)
        Me.btnAddBBJ.TabIndex = 18
        Me.btnAddBBJ.Text = "+"
        '
        'btnDelBBJ
        '
        Me.btnDelBBJ.Location = New System.Drawing.Point(32, 0)
        Me.btnDelBBJ.Name = "btnDelBBJ"
        Me.btnDelBBJ.Size = New System.Drawing.Size(32, 16)
        Me.btnDelBBJ.TabIndex = 19
        Me.btnDelBBJ.Text = "-"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(362, 256)
        Me.TabControl1.TabIndex = 25
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.btnDef)
        Me.TabPage1.Controls.Add(Me.picLouBanSe)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.picZhiZuoSe)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.picZhouXianSe)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Controls.Add(Me.ckShowSteelInfor)
        Me.TabPage1.Controls.Add(Me.ckAutoCountBoard)
        Me.TabPage1.Location = New System.Drawing.Point(4, 21)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(354, 231)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "基本参数"
        '
        'btnDef
        '
        Me.btnDef.Location = New System.Drawing.Point(283, 201)
        Me.btnDef.Name = "btnDef"
        Me.btnDef.Size = New System.Drawing.Size(64, 24)
        Me.btnDef.TabIndex = 15
        Me.btnDef.Text = "默认值"
        '
        'picLouBanSe
        '
        Me.picLouBanSe.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picLouBanSe.Location = New System.Drawing.Point(16, 192)
        Me.picLouBanSe.Name = "picLouBanSe"
        Me.picLouBanSe.Size = New System.Drawing.Size(24, 16)
        Me.picLouBanSe.TabIndex = 14
        Me.picLouBanSe.TabStop = False
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(48, 195)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(80, 16)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "填充楼板颜色"
        '
        'picZhiZuoSe
        '
        Me.picZhiZuoSe.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picZhiZuoSe.Location = New System.Drawing.Point(16, 168)
        Me.picZhiZuoSe.Name = "picZhiZuoSe"
        Me.picZhiZuoSe.Size = New System.Drawing.Size(24, 16)
        Me.picZhiZuoSe.TabIndex = 12
        Me.picZhiZuoSe.TabStop = False
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(48, 171)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(96, 16)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "支座壁线条颜色"
        '
        'picZhouXianSe
        '
        Me.picZhouXianSe.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picZhouXianSe.Location = New System.Drawing.Point(16, 144)
        Me.picZhouXianSe.Name = "picZhouXianSe"
        Me.picZhouXianSe.Size = New System.Drawing.Size(24, 16)
        Me.picZhouXianSe.TabIndex = 10
        Me.picZhouXianSe.TabStop = False
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(48, 147)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 16)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "轴线线条颜色"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmboxBaoHuCeng)
        Me.GroupBox1.Controls.Add(Me.cmbMaxGJDis)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.cmboxHollowMJ)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(10, 40)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(328, 96)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        '
        'cmboxBaoHuCeng
        '
        Me.cmboxBaoHuCeng.Items.AddRange(New Object() {"15", "20", "25", "30", "35"})
        Me.cmboxBaoHuCeng.Location = New System.Drawing.Point(90, 13)
        Me.cmboxBaoHuCeng.Name = "cmboxBaoHuCeng"
        Me.cmboxBaoHuCeng.Size = New System.Drawing.Size(80, 20)
        Me.cmboxBaoHuCeng.TabIndex = 3
        Me.cmboxBaoHuCeng.Text = "30"
        '
        'cmbMaxGJDis
        '
        Me.cmbMaxGJDis.Items.AddRange(New Object() {"10", "15", "20", "25", "30", "40", "50"})
        Me.cmbMaxGJDis.Location = New System.Drawing.Point(230, 68)
        Me.cmbMaxGJDis.Name = "cmbMaxGJDis"
        Me.cmbMaxGJDis.Size = New System.Drawing.Size(82, 20)
        Me.cmbMaxGJDis.TabIndex = 7
        Me.cmbMaxGJDis.Text = "10"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 72)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(224, 16)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "当距离小于该设定值时不布置钢筋(mm):"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 16)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "板保护层厚度:"
        '
        'cmboxHollowMJ
        '
        Me.cmboxHollowMJ.Items.AddRange(New Object() {"0.1", "0.2", "0.3", "0.5", "0.8", "1.0"})
        Me.cmboxHollowMJ.Location = New System.Drawing.Point(166, 40)
        Me.cmboxHollowMJ.Name = "cmboxHollowMJ"
        Me.cmboxHollowMJ.Size = New System.Drawing.Size(82, 20)
        Me.cmboxHollowMJ.TabIndex = 5
        Me.cmboxHollowMJ.Text = "0.3"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 44)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(160, 16)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "可忽略洞口的最大面积(m2):"
        '
        'ckShowSteelInfor
        '
        Me.ckShowSteelInfor.Location = New System.Drawing.Point(216, 8)
        Me.ckShowSteelInfor.Name = "ckShowSteelInfor"
        Me.ckShowSteelInfor.Size = New System.Drawing.Size(128, 24)
        Me.ckShowSteelInfor.TabIndex = 1
        Me.ckShowSteelInfor.Text = "显示钢筋数据信息"
        '
        'ckAutoCountBoard
        '
        Me.ckAutoCountBoard.Location = New System.Drawing.Point(10, 8)
        Me.ckAutoCountBoard.Name = "ckAutoCountBoard"
        Me.ckAutoCountBoard.Size = New System.Drawing.Size(184, 24)
        Me.ckAutoCountBoard.TabIndex = 0
        Me.ckAutoCountBoard.Text = "自动计算并生成房间楼板区域"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Panel1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 21)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(354, 231)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "布板筋"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Panel2)
        Me.TabPage3.Location = New System.Drawing.Point(4, 21)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(354, 231)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "支座筋"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.cfg_ZhiZhuoJin)
        Me.Panel2.Controls.Add(Me.Panel4)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(354, 231)
        Me.Panel2.TabIndex = 29
        '
        'cfg_ZhiZhuoJin
        '
        Me.cfg_ZhiZhuoJin.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.cfg_ZhiZhuoJin.ColumnInfo = "10,1,0,0,0,0,Columns:"
        Me.cfg_ZhiZhuoJin.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cfg_ZhiZhuoJin.Location = New System.Drawing.Point(64, 0)
        Me.cfg_ZhiZhuoJin.Name = "cfg_ZhiZhuoJin"
        Me.cfg_ZhiZhuoJin.Size = New System.Drawing.Size(290, 231)
        Me.cfg_ZhiZhuoJin.Styles = New C1.Win.C1FlexGrid.CellStyleCollection("Normal{Font:" & _
        "宋体, 9pt;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Fixed{BackColor:Control;ForeColor:ControlText;Border:F" & _
        "lat,1,ControlDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Highlight{BackColor:Highlight;ForeColor:HighlightTex" & _
        "t;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Search{BackColor:Highlight;ForeColor:HighlightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & "F" & _
        "rozen{BackColor:Beige;}" & Global.Microsoft.VisualBasic.ChrW(9) & "EmptyArea{BackColor:AppWorkspace;Border:Flat,1,Co" & _
        "ntrolDarkDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "GrandTotal{BackColor:Black;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subt" & _
        "otal0{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal1{BackColor:ControlDarkD" & _
        "ark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal2{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtot" & _
        "al3{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal4{BackColor:ControlDarkDark;Fore" & _
        "Color:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal5{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9))
        Me.cfg_ZhiZhuoJin.TabIndex = 12
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.lboxZZJName)
        Me.Panel4.Controls.Add(Me.Panel5)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(64, 231)
        Me.Panel4.TabIndex = 23
        '
        'lboxZZJName
        '
        Me.lboxZZJName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lboxZZJName.ItemHeight = 12
        Me.lboxZZJName.Location = New System.Drawing.Point(0, 0)
        Me.lboxZZJName.Name = "lboxZZJName"
        Me.lboxZZJName.Size = New System.Drawing.Size(64, 208)
        Me.lboxZZJName.TabIndex = 22
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.btnDelZZJ)
        Me.Panel5.Controls.Add(Me.btnAddZZJ)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel5.Location = New System.Drawing.Point(0, 215)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(64, 16)
        Me.Panel5.TabIndex = 13
        '
        'btnDelZZJ
        '
        Me.btnDelZZJ.Location = New System.Drawing.Point(32, 0)
        Me.btnDelZZJ.Name = "btnDelZZJ"
        Me.btnDelZZJ.Size = New System.Drawing.Size(32, 16)
        Me.btnDelZZJ.TabIndex = 24
        Me.btnDelZZJ.Text = "-"
        '
        'btnAddZZJ
        '
        Me.btnAddZZJ.Location = New System.Drawing.Point(0, 0)
        Me.btnAddZZJ.Name = "btnAddZZJ"
        Me.btnAddZZJ.Size = New System.Drawing.Size(32, 16)
        Me.btnAddZZJ.TabIndex = 23
        Me.btnAddZZJ.Text = "+"
        '
        'Frm_CanShuSet
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(362, 256)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "Frm_CanShuSet"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "计算参数"
        Me.Panel1.ResumeLayout(False)
        CType(Me.cfg_BuBanJin, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelName.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        CType(Me.cfg_ZhiZhuoJin, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
