Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows 窗体设计器生成的代码 "

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MenOpen = New System.Windows.Forms.MenuItem
        Me.MenSave = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.MenAsSave = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.MenuCompHide = New System.Windows.Forms.MenuItem
        Me.MenExpHide = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.MenSetGird = New System.Windows.Forms.MenuItem
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.CompEdit = New System.Windows.Forms.TabPage
        Me.TVCompEdit = New System.Windows.Forms.TreeView
        Me.ContextMenu2 = New System.Windows.Forms.ContextMenu
        Me.conMenInsertComp = New System.Windows.Forms.MenuItem
        Me.conMenAsSaveComp = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.conMenCopy = New System.Windows.Forms.MenuItem
        Me.conMenPlast = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.conMenDelComp = New System.Windows.Forms.MenuItem
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Splitter7 = New System.Windows.Forms.Splitter
        Me.CBoxDyTxt = New System.Windows.Forms.ComboBox
        Me.Splitter4 = New System.Windows.Forms.Splitter
        Me.Splitter2 = New System.Windows.Forms.Splitter
        Me.cfg_DyTxtEdit = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.SetVal = New System.Windows.Forms.TabPage
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.CtlTabPareExp = New System.Windows.Forms.TabControl
        Me.pageSteelExp = New System.Windows.Forms.TabPage
        Me.cfg_SteelExp = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.Splitter6 = New System.Windows.Forms.Splitter
        Me.LBoxSteelCode = New System.Windows.Forms.ListBox
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.conMenDelSteel = New System.Windows.Forms.MenuItem
        Me.Splitter5 = New System.Windows.Forms.Splitter
        Me.ctlSteel = New SteelProject.SteelControl
        Me.pageParaExp = New System.Windows.Forms.TabPage
        Me.cfg_SectPara = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.txtDataPara = New System.Windows.Forms.TextBox
        Me.mGridPara = New AxMSHierarchicalFlexGridLib.AxMSHFlexGrid
        Me.pageHookExp = New System.Windows.Forms.TabPage
        Me.cfg_HookPara = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.toolbarOpen = New System.Windows.Forms.ToolBarButton
        Me.toolbarSave = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.toolbarNew = New System.Windows.Forms.ToolBarButton
        Me.toolbarDel = New System.Windows.Forms.ToolBarButton
        Me.ToolBarCount = New System.Windows.Forms.ToolBarButton
        Me.ToolBarHelp = New System.Windows.Forms.ToolBarButton
        Me.toolbarExit = New System.Windows.Forms.ToolBarButton
        Me.TabControl3 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.Cad1 = New ClassGraphics.CAD
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.Splitter3 = New System.Windows.Forms.Splitter
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.CtlCompEdit = New CompEditControl.ctlCompEdit
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.SteelControl21 = New SteelProject.SteelControl
        Me.SteelControl20 = New SteelProject.SteelControl
        Me.SteelControl19 = New SteelProject.SteelControl
        Me.SteelControl17 = New SteelProject.SteelControl
        Me.SteelControl18 = New SteelProject.SteelControl
        Me.SteelControl16 = New SteelProject.SteelControl
        Me.SteelControl15 = New SteelProject.SteelControl
        Me.SteelControl14 = New SteelProject.SteelControl
        Me.SteelControl13 = New SteelProject.SteelControl
        Me.SteelControl12 = New SteelProject.SteelControl
        Me.SteelControl11 = New SteelProject.SteelControl
        Me.SteelControl10 = New SteelProject.SteelControl
        Me.SteelControl9 = New SteelProject.SteelControl
        Me.SteelControl8 = New SteelProject.SteelControl
        Me.SteelControl7 = New SteelProject.SteelControl
        Me.SteelControl6 = New SteelProject.SteelControl
        Me.SteelControl5 = New SteelProject.SteelControl
        Me.SteelControl4 = New SteelProject.SteelControl
        Me.SteelControl3 = New SteelProject.SteelControl
        Me.SteelControl2 = New SteelProject.SteelControl
        Me.MGridSteel = New AxMSHierarchicalFlexGridLib.AxMSHFlexGrid
        Me.AxMSHFlexGrid2 = New AxMSHierarchicalFlexGridLib.AxMSHFlexGrid
        Me.TabControl1.SuspendLayout()
        Me.CompEdit.SuspendLayout()
        CType(Me.cfg_DyTxtEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SetVal.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.CtlTabPareExp.SuspendLayout()
        Me.pageSteelExp.SuspendLayout()
        CType(Me.cfg_SteelExp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pageParaExp.SuspendLayout()
        CType(Me.cfg_SectPara, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mGridPara, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pageHookExp.SuspendLayout()
        CType(Me.cfg_HookPara, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl3.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        CType(Me.MGridSteel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxMSHFlexGrid2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.MenuItem3})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenOpen, Me.MenSave, Me.MenuItem2, Me.MenAsSave})
        Me.MenuItem1.Text = "文件&F"
        '
        'MenOpen
        '
        Me.MenOpen.Index = 0
        Me.MenOpen.Shortcut = System.Windows.Forms.Shortcut.CtrlO
        Me.MenOpen.Text = "打开"
        '
        'MenSave
        '
        Me.MenSave.Index = 1
        Me.MenSave.Shortcut = System.Windows.Forms.Shortcut.CtrlS
        Me.MenSave.Text = "保存"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 2
        Me.MenuItem2.Text = "-"
        '
        'MenAsSave
        '
        Me.MenAsSave.Index = 3
        Me.MenAsSave.Text = "退出"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 1
        Me.MenuItem3.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuCompHide, Me.MenExpHide, Me.MenuItem6, Me.MenSetGird})
        Me.MenuItem3.Text = "视图&V"
        '
        'MenuCompHide
        '
        Me.MenuCompHide.Index = 0
        Me.MenuCompHide.Text = "隐藏构件树"
        '
        'MenExpHide
        '
        Me.MenExpHide.Index = 1
        Me.MenExpHide.Text = "隐藏公式框"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 2
        Me.MenuItem6.Text = "-"
        '
        'MenSetGird
        '
        Me.MenSetGird.Index = 3
        Me.MenSetGird.Text = "设置网格"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.CompEdit)
        Me.TabControl1.Controls.Add(Me.SetVal)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Right
        Me.TabControl1.Location = New System.Drawing.Point(590, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(208, 362)
        Me.TabControl1.TabIndex = 3
        '
        'CompEdit
        '
        Me.CompEdit.Controls.Add(Me.TVCompEdit)
        Me.CompEdit.Controls.Add(Me.Splitter7)
        Me.CompEdit.Controls.Add(Me.CBoxDyTxt)
        Me.CompEdit.Controls.Add(Me.Splitter4)
        Me.CompEdit.Controls.Add(Me.Splitter2)
        Me.CompEdit.Controls.Add(Me.cfg_DyTxtEdit)
        Me.CompEdit.Location = New System.Drawing.Point(4, 21)
        Me.CompEdit.Name = "CompEdit"
        Me.CompEdit.Size = New System.Drawing.Size(200, 337)
        Me.CompEdit.TabIndex = 0
        Me.CompEdit.Text = "构件选择"
        '
        'TVCompEdit
        '
        Me.TVCompEdit.ContextMenu = Me.ContextMenu2
        Me.TVCompEdit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TVCompEdit.HideSelection = False
        Me.TVCompEdit.ImageList = Me.ImageList1
        Me.TVCompEdit.Location = New System.Drawing.Point(0, 0)
        Me.TVCompEdit.Name = "TVCompEdit"
        Me.TVCompEdit.Size = New System.Drawing.Size(200, 197)
        Me.TVCompEdit.Sorted = True
        Me.TVCompEdit.TabIndex = 0
        '
        'ContextMenu2
        '
        Me.ContextMenu2.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.conMenInsertComp, Me.conMenAsSaveComp, Me.MenuItem7, Me.conMenCopy, Me.conMenPlast, Me.MenuItem8, Me.conMenDelComp})
        '
        'conMenInsertComp
        '
        Me.conMenInsertComp.Index = 0
        Me.conMenInsertComp.Text = "增构件加"
        '
        'conMenAsSaveComp
        '
        Me.conMenAsSaveComp.Index = 1
        Me.conMenAsSaveComp.Text = "另存为构件"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 2
        Me.MenuItem7.Text = "-"
        '
        'conMenCopy
        '
        Me.conMenCopy.Index = 3
        Me.conMenCopy.Text = "复制"
        '
        'conMenPlast
        '
        Me.conMenPlast.Index = 4
        Me.conMenPlast.Text = "粘贴"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 5
        Me.MenuItem8.Text = "-"
        '
        'conMenDelComp
        '
        Me.conMenDelComp.Index = 6
        Me.conMenDelComp.Text = "删除构件"
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'Splitter7
        '
        Me.Splitter7.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Splitter7.Location = New System.Drawing.Point(0, 197)
        Me.Splitter7.Name = "Splitter7"
        Me.Splitter7.Size = New System.Drawing.Size(200, 4)
        Me.Splitter7.TabIndex = 15
        Me.Splitter7.TabStop = False
        '
        'CBoxDyTxt
        '
        Me.CBoxDyTxt.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.CBoxDyTxt.Location = New System.Drawing.Point(0, 201)
        Me.CBoxDyTxt.Name = "CBoxDyTxt"
        Me.CBoxDyTxt.Size = New System.Drawing.Size(200, 20)
        Me.CBoxDyTxt.TabIndex = 14
        '
        'Splitter4
        '
        Me.Splitter4.AccessibleDescription = ""
        Me.Splitter4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Splitter4.Location = New System.Drawing.Point(0, 221)
        Me.Splitter4.Name = "Splitter4"
        Me.Splitter4.Size = New System.Drawing.Size(200, 4)
        Me.Splitter4.TabIndex = 4
        Me.Splitter4.TabStop = False
        '
        'Splitter2
        '
        Me.Splitter2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Splitter2.Location = New System.Drawing.Point(0, 225)
        Me.Splitter2.Name = "Splitter2"
        Me.Splitter2.Size = New System.Drawing.Size(200, 4)
        Me.Splitter2.TabIndex = 2
        Me.Splitter2.TabStop = False
        '
        'cfg_DyTxtEdit
        '
        Me.cfg_DyTxtEdit.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.cfg_DyTxtEdit.ColumnInfo = "10,1,0,0,0,0,Columns:"
        Me.cfg_DyTxtEdit.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.cfg_DyTxtEdit.Location = New System.Drawing.Point(0, 229)
        Me.cfg_DyTxtEdit.Name = "cfg_DyTxtEdit"
        Me.cfg_DyTxtEdit.ShowSort = False
        Me.cfg_DyTxtEdit.Size = New System.Drawing.Size(200, 108)
        Me.cfg_DyTxtEdit.Styles = New C1.Win.C1FlexGrid.CellStyleCollection("Normal{Font:宋体, 9pt;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Fixed{BackColor:Control;ForeColo" & _
        "r:ControlText;Border:Flat,1,ControlDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Highlight{BackColor:Highlight;ForeColor:HighlightTex" & _
        "t;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Search{BackColor:Highlight;ForeColor:HighlightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Frozen{BackColor:Beige;}" & Global.Microsoft.VisualBasic.ChrW(9) & "EmptyAr" & _
        "ea{BackColor:AppWorkspace;Border:Flat,1,ControlDarkDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "GrandTotal{BackColor:Black;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal0" & _
        "{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal1{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal2{BackCo" & _
        "lor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal3{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal4{BackColor:Co" & _
        "ntrolDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal5{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "")
        Me.cfg_DyTxtEdit.TabIndex = 16
        '
        'SetVal
        '
        Me.SetVal.Controls.Add(Me.Label9)
        Me.SetVal.Controls.Add(Me.Label1)
        Me.SetVal.Controls.Add(Me.GroupBox1)
        Me.SetVal.Location = New System.Drawing.Point(4, 21)
        Me.SetVal.Name = "SetVal"
        Me.SetVal.Size = New System.Drawing.Size(200, 337)
        Me.SetVal.TabIndex = 1
        Me.SetVal.Text = "常量数据"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(8, 32)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(184, 16)
        Me.Label9.TabIndex = 8
        Me.Label9.Text = "SIN(),COS(),TAN() 函数"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(168, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "SQRT() 开发平方根 "
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(200, 337)
        Me.GroupBox1.TabIndex = 9
        Me.GroupBox1.TabStop = False
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(8, 136)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(184, 16)
        Me.Label12.TabIndex = 10
        Me.Label12.Text = "SYSFLOORH 表示获得系统构件层高(只对墙截面类型有效)"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(8, 288)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(184, 48)
        Me.Label11.TabIndex = 9
        Me.Label11.Text = ".M[] 表示获得该钢筋数据的锚固长度,其中[]内输入表示混凝土强度变量名称"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(8, 256)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(184, 32)
        Me.Label10.TabIndex = 8
        Me.Label10.Text = ".J1 表示获得该钢筋数据的非加密间距 "
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(8, 224)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(176, 32)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = ".J 表示获得该钢筋数据的加密间距"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(8, 208)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(184, 16)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = ".N 表示获得该钢筋数据的根数"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(8, 192)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(184, 16)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = ".D 表示获得该钢筋数据的直径"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 176)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(176, 16)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = ".G 表示获得该钢筋的等级"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 72)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(184, 56)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "SYSBHC 表示获得系统构件保护层厚度,SYSHNT 表示获得系统构件混凝土强度(只对箍筋截面类型,墙截面类型有效)"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(176, 16)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "PI=3.141593"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 160)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(184, 16)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "钢筋变量名称加上后缀:"
        '
        'CtlTabPareExp
        '
        Me.CtlTabPareExp.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.CtlTabPareExp.Controls.Add(Me.pageSteelExp)
        Me.CtlTabPareExp.Controls.Add(Me.pageParaExp)
        Me.CtlTabPareExp.Controls.Add(Me.pageHookExp)
        Me.CtlTabPareExp.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.CtlTabPareExp.Location = New System.Drawing.Point(0, 362)
        Me.CtlTabPareExp.Name = "CtlTabPareExp"
        Me.CtlTabPareExp.SelectedIndex = 0
        Me.CtlTabPareExp.Size = New System.Drawing.Size(798, 144)
        Me.CtlTabPareExp.TabIndex = 5
        '
        'pageSteelExp
        '
        Me.pageSteelExp.Controls.Add(Me.cfg_SteelExp)
        Me.pageSteelExp.Controls.Add(Me.Splitter6)
        Me.pageSteelExp.Controls.Add(Me.LBoxSteelCode)
        Me.pageSteelExp.Controls.Add(Me.Splitter5)
        Me.pageSteelExp.Controls.Add(Me.ctlSteel)
        Me.pageSteelExp.Location = New System.Drawing.Point(4, 4)
        Me.pageSteelExp.Name = "pageSteelExp"
        Me.pageSteelExp.Size = New System.Drawing.Size(790, 119)
        Me.pageSteelExp.TabIndex = 0
        Me.pageSteelExp.Text = "钢筋公式"
        '
        'cfg_SteelExp
        '
        Me.cfg_SteelExp.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.cfg_SteelExp.ColumnInfo = "10,1,0,0,0,0,Columns:"
        Me.cfg_SteelExp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cfg_SteelExp.Location = New System.Drawing.Point(62, 0)
        Me.cfg_SteelExp.Name = "cfg_SteelExp"
        Me.cfg_SteelExp.ShowSort = False
        Me.cfg_SteelExp.Size = New System.Drawing.Size(522, 119)
        Me.cfg_SteelExp.Styles = New C1.Win.C1FlexGrid.CellStyleCollection("Normal{Font:宋体, 9pt;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Fixed{BackColor:Control;ForeColo" & _
        "r:ControlText;Border:Flat,1,ControlDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Highlight{BackColor:Highlight;ForeColor:HighlightTex" & _
        "t;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Search{BackColor:Highlight;ForeColor:HighlightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Frozen{BackColor:Beige;}" & Global.Microsoft.VisualBasic.ChrW(9) & "EmptyAr" & _
        "ea{BackColor:AppWorkspace;Border:Flat,1,ControlDarkDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "GrandTotal{BackColor:Black;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal0" & _
        "{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal1{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal2{BackCo" & _
        "lor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal3{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal4{BackColor:Co" & _
        "ntrolDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal5{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "")
        Me.cfg_SteelExp.TabIndex = 13
        '
        'Splitter6
        '
        Me.Splitter6.Location = New System.Drawing.Point(58, 0)
        Me.Splitter6.Name = "Splitter6"
        Me.Splitter6.Size = New System.Drawing.Size(4, 119)
        Me.Splitter6.TabIndex = 10
        Me.Splitter6.TabStop = False
        '
        'LBoxSteelCode
        '
        Me.LBoxSteelCode.ContextMenu = Me.ContextMenu1
        Me.LBoxSteelCode.Dock = System.Windows.Forms.DockStyle.Left
        Me.LBoxSteelCode.ItemHeight = 12
        Me.LBoxSteelCode.Location = New System.Drawing.Point(0, 0)
        Me.LBoxSteelCode.Name = "LBoxSteelCode"
        Me.LBoxSteelCode.Size = New System.Drawing.Size(58, 112)
        Me.LBoxSteelCode.TabIndex = 9
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.conMenDelSteel})
        '
        'conMenDelSteel
        '
        Me.conMenDelSteel.Index = 0
        Me.conMenDelSteel.Text = "删除钢筋"
        '
        'Splitter5
        '
        Me.Splitter5.Dock = System.Windows.Forms.DockStyle.Right
        Me.Splitter5.Location = New System.Drawing.Point(584, 0)
        Me.Splitter5.Name = "Splitter5"
        Me.Splitter5.Size = New System.Drawing.Size(6, 119)
        Me.Splitter5.TabIndex = 8
        Me.Splitter5.TabStop = False
        '
        'ctlSteel
        '
        Me.ctlSteel.Dock = System.Windows.Forms.DockStyle.Right
        Me.ctlSteel.Location = New System.Drawing.Point(590, 0)
        Me.ctlSteel.Name = "ctlSteel"
        Me.ctlSteel.Size = New System.Drawing.Size(200, 119)
        Me.ctlSteel.TabIndex = 12
        '
        'pageParaExp
        '
        Me.pageParaExp.Controls.Add(Me.cfg_SectPara)
        Me.pageParaExp.Controls.Add(Me.txtDataPara)
        Me.pageParaExp.Controls.Add(Me.mGridPara)
        Me.pageParaExp.Location = New System.Drawing.Point(4, 4)
        Me.pageParaExp.Name = "pageParaExp"
        Me.pageParaExp.Size = New System.Drawing.Size(790, 119)
        Me.pageParaExp.TabIndex = 1
        Me.pageParaExp.Text = "数据公式"
        '
        'cfg_SectPara
        '
        Me.cfg_SectPara.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.cfg_SectPara.ColumnInfo = "10,1,0,0,0,0,Columns:"
        Me.cfg_SectPara.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cfg_SectPara.Location = New System.Drawing.Point(0, 0)
        Me.cfg_SectPara.Name = "cfg_SectPara"
        Me.cfg_SectPara.Size = New System.Drawing.Size(790, 119)
        Me.cfg_SectPara.Styles = New C1.Win.C1FlexGrid.CellStyleCollection("Normal{Font:宋体, 9pt;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Fixed{BackColor:Control;ForeColo" & _
        "r:ControlText;Border:Flat,1,ControlDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Highlight{BackColor:Highlight;ForeColor:HighlightTex" & _
        "t;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Search{BackColor:Highlight;ForeColor:HighlightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Frozen{BackColor:Beige;}" & Global.Microsoft.VisualBasic.ChrW(9) & "EmptyAr" & _
        "ea{BackColor:AppWorkspace;Border:Flat,1,ControlDarkDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "GrandTotal{BackColor:Black;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal0" & _
        "{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal1{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal2{BackCo" & _
        "lor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal3{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal4{BackColor:Co" & _
        "ntrolDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal5{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "")
        Me.cfg_SectPara.TabIndex = 2
        '
        'txtDataPara
        '
        Me.txtDataPara.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDataPara.Location = New System.Drawing.Point(272, 24)
        Me.txtDataPara.Name = "txtDataPara"
        Me.txtDataPara.Size = New System.Drawing.Size(104, 14)
        Me.txtDataPara.TabIndex = 1
        Me.txtDataPara.Text = ""
        Me.txtDataPara.Visible = False
        '
        'mGridPara
        '
        Me.mGridPara.ContainingControl = Me
        Me.mGridPara.DataSource = Nothing
        Me.mGridPara.Dock = System.Windows.Forms.DockStyle.Fill
        Me.mGridPara.Location = New System.Drawing.Point(0, 0)
        Me.mGridPara.Name = "mGridPara"
        Me.mGridPara.OcxState = CType(resources.GetObject("mGridPara.OcxState"), System.Windows.Forms.AxHost.State)
        Me.mGridPara.Size = New System.Drawing.Size(790, 119)
        Me.mGridPara.TabIndex = 0
        '
        'pageHookExp
        '
        Me.pageHookExp.Controls.Add(Me.cfg_HookPara)
        Me.pageHookExp.Location = New System.Drawing.Point(4, 4)
        Me.pageHookExp.Name = "pageHookExp"
        Me.pageHookExp.Size = New System.Drawing.Size(790, 119)
        Me.pageHookExp.TabIndex = 2
        Me.pageHookExp.Text = "截面参数"
        '
        'cfg_HookPara
        '
        Me.cfg_HookPara.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.cfg_HookPara.ColumnInfo = "10,1,0,0,0,0,Columns:"
        Me.cfg_HookPara.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cfg_HookPara.Location = New System.Drawing.Point(0, 0)
        Me.cfg_HookPara.Name = "cfg_HookPara"
        Me.cfg_HookPara.Size = New System.Drawing.Size(790, 119)
        Me.cfg_HookPara.Styles = New C1.Win.C1FlexGrid.CellStyleCollection("Normal{Font:宋体, 9pt;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Fixed{BackColor:Control;ForeColo" & _
        "r:ControlText;Border:Flat,1,ControlDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Highlight{BackColor:Highlight;ForeColor:HighlightTex" & _
        "t;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Search{BackColor:Highlight;ForeColor:HighlightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Frozen{BackColor:Beige;}" & Global.Microsoft.VisualBasic.ChrW(9) & "EmptyAr" & _
        "ea{BackColor:AppWorkspace;Border:Flat,1,ControlDarkDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "GrandTotal{BackColor:Black;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal0" & _
        "{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal1{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal2{BackCo" & _
        "lor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal3{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal4{BackColor:Co" & _
        "ntrolDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal5{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "")
        Me.cfg_HookPara.TabIndex = 0
        '
        'ToolBar1
        '
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.toolbarOpen, Me.toolbarSave, Me.ToolBarButton3, Me.toolbarNew, Me.toolbarDel, Me.ToolBarCount, Me.ToolBarHelp, Me.toolbarExit})
        Me.ToolBar1.DropDownArrows = True
        Me.ToolBar1.ImageList = Me.ImageList1
        Me.ToolBar1.Location = New System.Drawing.Point(0, 0)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(806, 28)
        Me.ToolBar1.TabIndex = 8
        '
        'toolbarOpen
        '
        Me.toolbarOpen.ImageIndex = 1
        Me.toolbarOpen.Tag = "Open"
        Me.toolbarOpen.ToolTipText = "打 开"
        '
        'toolbarSave
        '
        Me.toolbarSave.ImageIndex = 2
        Me.toolbarSave.Tag = "Save"
        Me.toolbarSave.ToolTipText = "保 存"
        '
        'ToolBarButton3
        '
        Me.ToolBarButton3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'toolbarNew
        '
        Me.toolbarNew.ImageIndex = 4
        Me.toolbarNew.Tag = "New"
        Me.toolbarNew.ToolTipText = "新 增"
        '
        'toolbarDel
        '
        Me.toolbarDel.ImageIndex = 3
        Me.toolbarDel.Tag = "Del"
        Me.toolbarDel.ToolTipText = "删 除"
        '
        'ToolBarCount
        '
        Me.ToolBarCount.ImageIndex = 5
        Me.ToolBarCount.Tag = "Count"
        Me.ToolBarCount.ToolTipText = "计 算"
        '
        'ToolBarHelp
        '
        Me.ToolBarHelp.ImageIndex = 6
        Me.ToolBarHelp.Tag = "Help"
        Me.ToolBarHelp.ToolTipText = "帮 助"
        '
        'toolbarExit
        '
        Me.toolbarExit.ImageIndex = 7
        Me.toolbarExit.Tag = "Exit"
        Me.toolbarExit.ToolTipText = "退 出"
        '
        'TabControl3
        '
        Me.TabControl3.Controls.Add(Me.TabPage1)
        Me.TabControl3.Controls.Add(Me.TabPage2)
        Me.TabControl3.Controls.Add(Me.TabPage3)
        Me.TabControl3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl3.Location = New System.Drawing.Point(0, 28)
        Me.TabControl3.Name = "TabControl3"
        Me.TabControl3.SelectedIndex = 0
        Me.TabControl3.Size = New System.Drawing.Size(806, 531)
        Me.TabControl3.TabIndex = 10
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Cad1)
        Me.TabPage1.Controls.Add(Me.Splitter1)
        Me.TabPage1.Controls.Add(Me.Splitter3)
        Me.TabPage1.Controls.Add(Me.TabControl1)
        Me.TabPage1.Controls.Add(Me.CtlTabPareExp)
        Me.TabPage1.Location = New System.Drawing.Point(4, 21)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(798, 506)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "构件编辑"
        '
        'Cad1
        '
        Me.Cad1.AutoScroll = True
        Me.Cad1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Cad1.Location = New System.Drawing.Point(0, 0)
        Me.Cad1.Name = "Cad1"
        Me.Cad1.Size = New System.Drawing.Size(586, 358)
        Me.Cad1.TabIndex = 8
        '
        'Splitter1
        '
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Splitter1.Location = New System.Drawing.Point(586, 0)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(4, 358)
        Me.Splitter1.TabIndex = 6
        Me.Splitter1.TabStop = False
        '
        'Splitter3
        '
        Me.Splitter3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Splitter3.Location = New System.Drawing.Point(0, 358)
        Me.Splitter3.Name = "Splitter3"
        Me.Splitter3.Size = New System.Drawing.Size(590, 4)
        Me.Splitter3.TabIndex = 7
        Me.Splitter3.TabStop = False
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.CtlCompEdit)
        Me.TabPage2.Location = New System.Drawing.Point(4, 21)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(798, 506)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "构件调试"
        '
        'CtlCompEdit
        '
        Me.CtlCompEdit.BackColor = System.Drawing.SystemColors.Control
        Me.CtlCompEdit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtlCompEdit.iEditFlag = 1
        Me.CtlCompEdit.Location = New System.Drawing.Point(0, 0)
        Me.CtlCompEdit.Name = "CtlCompEdit"
        Me.CtlCompEdit.sHookLibName = ""
        Me.CtlCompEdit.Size = New System.Drawing.Size(798, 506)
        Me.CtlCompEdit.sLibDir = ""
        Me.CtlCompEdit.TabIndex = 0
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.SteelControl21)
        Me.TabPage3.Controls.Add(Me.SteelControl20)
        Me.TabPage3.Controls.Add(Me.SteelControl19)
        Me.TabPage3.Controls.Add(Me.SteelControl17)
        Me.TabPage3.Controls.Add(Me.SteelControl18)
        Me.TabPage3.Controls.Add(Me.SteelControl16)
        Me.TabPage3.Controls.Add(Me.SteelControl15)
        Me.TabPage3.Controls.Add(Me.SteelControl14)
        Me.TabPage3.Controls.Add(Me.SteelControl13)
        Me.TabPage3.Controls.Add(Me.SteelControl12)
        Me.TabPage3.Controls.Add(Me.SteelControl11)
        Me.TabPage3.Controls.Add(Me.SteelControl10)
        Me.TabPage3.Controls.Add(Me.SteelControl9)
        Me.TabPage3.Controls.Add(Me.SteelControl8)
        Me.TabPage3.Controls.Add(Me.SteelControl7)
        Me.TabPage3.Controls.Add(Me.SteelControl6)
        Me.TabPage3.Controls.Add(Me.SteelControl5)
        Me.TabPage3.Controls.Add(Me.SteelControl4)
        Me.TabPage3.Controls.Add(Me.SteelControl3)
        Me.TabPage3.Controls.Add(Me.SteelControl2)
        Me.TabPage3.Controls.Add(Me.MGridSteel)
        Me.TabPage3.Controls.Add(Me.AxMSHFlexGrid2)
        Me.TabPage3.Location = New System.Drawing.Point(4, 21)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(798, 506)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "计算结果"
        '
        'SteelControl21
        '
        Me.SteelControl21.Location = New System.Drawing.Point(384, 200)
        Me.SteelControl21.Name = "SteelControl21"
        Me.SteelControl21.Size = New System.Drawing.Size(96, 32)
        Me.SteelControl21.TabIndex = 20
        '
        'SteelControl20
        '
        Me.SteelControl20.Location = New System.Drawing.Point(256, 200)
        Me.SteelControl20.Name = "SteelControl20"
        Me.SteelControl20.Size = New System.Drawing.Size(96, 32)
        Me.SteelControl20.TabIndex = 19
        '
        'SteelControl19
        '
        Me.SteelControl19.Location = New System.Drawing.Point(136, 200)
        Me.SteelControl19.Name = "SteelControl19"
        Me.SteelControl19.Size = New System.Drawing.Size(96, 32)
        Me.SteelControl19.TabIndex = 18
        '
        'SteelControl17
        '
        Me.SteelControl17.Location = New System.Drawing.Point(384, 160)
        Me.SteelControl17.Name = "SteelControl17"
        Me.SteelControl17.Size = New System.Drawing.Size(96, 32)
        Me.SteelControl17.TabIndex = 17
        '
        'SteelControl18
        '
        Me.SteelControl18.Location = New System.Drawing.Point(24, 200)
        Me.SteelControl18.Name = "SteelControl18"
        Me.SteelControl18.Size = New System.Drawing.Size(96, 32)
        Me.SteelControl18.TabIndex = 16
        '
        'SteelControl16
        '
        Me.SteelControl16.Location = New System.Drawing.Point(256, 160)
        Me.SteelControl16.Name = "SteelControl16"
        Me.SteelControl16.Size = New System.Drawing.Size(96, 32)
        Me.SteelControl16.TabIndex = 15
        '
        'SteelControl15
        '
        Me.SteelControl15.Location = New System.Drawing.Point(136, 160)
        Me.SteelControl15.Name = "SteelControl15"
        Me.SteelControl15.Size = New System.Drawing.Size(96, 32)
        Me.SteelControl15.TabIndex = 14
        '
        'SteelControl14
        '
        Me.SteelControl14.Location = New System.Drawing.Point(24, 160)
        Me.SteelControl14.Name = "SteelControl14"
        Me.SteelControl14.Size = New System.Drawing.Size(96, 32)
        Me.SteelControl14.TabIndex = 13
        '
        'SteelControl13
        '
        Me.SteelControl13.Location = New System.Drawing.Point(384, 120)
        Me.SteelControl13.Name = "SteelControl13"
        Me.SteelControl13.Size = New System.Drawing.Size(96, 32)
        Me.SteelControl13.TabIndex = 12
        '
        'SteelControl12
        '
        Me.SteelControl12.Location = New System.Drawing.Point(256, 120)
        Me.SteelControl12.Name = "SteelControl12"
        Me.SteelControl12.Size = New System.Drawing.Size(96, 32)
        Me.SteelControl12.TabIndex = 11
        '
        'SteelControl11
        '
        Me.SteelControl11.Location = New System.Drawing.Point(136, 120)
        Me.SteelControl11.Name = "SteelControl11"
        Me.SteelControl11.Size = New System.Drawing.Size(96, 32)
        Me.SteelControl11.TabIndex = 10
        '
        'SteelControl10
        '
        Me.SteelControl10.Location = New System.Drawing.Point(24, 120)
        Me.SteelControl10.Name = "SteelControl10"
        Me.SteelControl10.Size = New System.Drawing.Size(96, 32)
        Me.SteelControl10.TabIndex = 9
        '
        'SteelControl9
        '
        Me.SteelControl9.Location = New System.Drawing.Point(384, 80)
        Me.SteelControl9.Name = "SteelControl9"
        Me.SteelControl9.Size = New System.Drawing.Size(96, 32)
        Me.SteelControl9.TabIndex = 8
        '
        'SteelControl8
        '
        Me.SteelControl8.Location = New System.Drawing.Point(256, 80)
        Me.SteelControl8.Name = "SteelControl8"
        Me.SteelControl8.Size = New System.Drawing.Size(96, 32)
        Me.SteelControl8.TabIndex = 7
        '
        'SteelControl7
        '
        Me.SteelControl7.Location = New System.Drawing.Point(136, 80)
        Me.SteelControl7.Name = "SteelControl7"
        Me.SteelControl7.Size = New System.Drawing.Size(96, 32)
        Me.SteelControl7.TabIndex = 6
        '
        'SteelControl6
        '
        Me.SteelControl6.Location = New System.Drawing.Point(24, 80)
        Me.SteelControl6.Name = "SteelControl6"
        Me.SteelControl6.Size = New System.Drawing.Size(96, 32)
        Me.SteelControl6.TabIndex = 5
        '
        'SteelControl5
        '
        Me.SteelControl5.Location = New System.Drawing.Point(384, 40)
        Me.SteelControl5.Name = "SteelControl5"
        Me.SteelControl5.Size = New System.Drawing.Size(96, 32)
        Me.SteelControl5.TabIndex = 4
        '
        'SteelControl4
        '
        Me.SteelControl4.Location = New System.Drawing.Point(256, 40)
        Me.SteelControl4.Name = "SteelControl4"
        Me.SteelControl4.Size = New System.Drawing.Size(96, 32)
        Me.SteelControl4.TabIndex = 3
        '
        'SteelControl3
        '
        Me.SteelControl3.Location = New System.Drawing.Point(136, 40)
        Me.SteelControl3.Name = "SteelControl3"
        Me.SteelControl3.Size = New System.Drawing.Size(96, 32)
        Me.SteelControl3.TabIndex = 2
        '
        'SteelControl2
        '
        Me.SteelControl2.Location = New System.Drawing.Point(24, 40)
        Me.SteelControl2.Name = "SteelControl2"
        Me.SteelControl2.Size = New System.Drawing.Size(96, 32)
        Me.SteelControl2.TabIndex = 1
        '
        'MGridSteel
        '
        Me.MGridSteel.ContainingControl = Me
        Me.MGridSteel.DataSource = Nothing
        Me.MGridSteel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MGridSteel.Location = New System.Drawing.Point(0, 0)
        Me.MGridSteel.Name = "MGridSteel"
        Me.MGridSteel.OcxState = CType(resources.GetObject("MGridSteel.OcxState"), System.Windows.Forms.AxHost.State)
        Me.MGridSteel.Size = New System.Drawing.Size(798, 506)
        Me.MGridSteel.TabIndex = 0
        '
        'AxMSHFlexGrid2
        '
        Me.AxMSHFlexGrid2.ContainingControl = Me
        Me.AxMSHFlexGrid2.DataSource = Nothing
        Me.AxMSHFlexGrid2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AxMSHFlexGrid2.Location = New System.Drawing.Point(0, 0)
        Me.AxMSHFlexGrid2.Name = "AxMSHFlexGrid2"
        Me.AxMSHFlexGrid2.OcxState = CType(resources.GetObject("AxMSHFlexGrid2.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxMSHFlexGrid2.Size = New System.Drawing.Size(798, 506)
        Me.AxMSHFlexGrid2.TabIndex = 0
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(806, 559)
        Me.Controls.Add(Me.TabControl3)
        Me.Controls.Add(Me.ToolBar1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Menu = Me.MainMenu1
        Me.Name = "frmMain"
        Me.Text = "构件编辑器"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.TabControl1.ResumeLayout(False)
        Me.CompEdit.ResumeLayout(False)
        CType(Me.cfg_DyTxtEdit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SetVal.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.CtlTabPareExp.ResumeLayout(False)
        Me.pageSteelExp.ResumeLayout(False)
        CType(Me.cfg_SteelExp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pageParaExp.ResumeLayout(False)
        CType(Me.cfg_SectPara, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mGridPara, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pageHookExp.ResumeLayout(False)
        CType(Me.cfg_HookPara, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl3.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        CType(Me.MGridSteel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxMSHFlexGrid2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
