Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
            If ClassGraphics.ClassGraphics.CShared.blnChange And Not SteelProject.CForebearClass.CSteelLib.CurLibDir Is Nothing Then
                If MsgBox("你是否将更改的数据入库", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "提示") = MsgBoxResult.Yes Then
                    SaveCADData()
                    SteelProject.CForebearClass.CSteelLib.WriteSteelLib(sCurSteelLibDir)
                End If
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Cad1 As ClassGraphics.CAD
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents SteelCode As System.Windows.Forms.TabPage
    Friend WithEvents TVSteelCode As System.Windows.Forms.TreeView
    Friend WithEvents MenOpen As System.Windows.Forms.MenuItem
    Friend WithEvents MenSave As System.Windows.Forms.MenuItem
    Friend WithEvents ctlSteel As SteelProject.SteelControl
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents toolbarOpen As System.Windows.Forms.ToolBarButton
    Friend WithEvents toolbarSave As System.Windows.Forms.ToolBarButton
    Friend WithEvents toolbarNew As System.Windows.Forms.ToolBarButton
    Friend WithEvents toolbarDel As System.Windows.Forms.ToolBarButton
    Friend WithEvents toolbarExit As System.Windows.Forms.ToolBarButton
    Friend WithEvents Splitter2 As System.Windows.Forms.Splitter
    Friend WithEvents Splitter3 As System.Windows.Forms.Splitter
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenSetGirdLine As System.Windows.Forms.MenuItem
    Friend WithEvents cfg_SteelPara As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents ToolBarHelp As System.Windows.Forms.ToolBarButton
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        Me.Cad1 = New ClassGraphics.CAD
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MenOpen = New System.Windows.Forms.MenuItem
        Me.MenSave = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.MenSetGirdLine = New System.Windows.Forms.MenuItem
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.SteelCode = New System.Windows.Forms.TabPage
        Me.TVSteelCode = New System.Windows.Forms.TreeView
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Splitter2 = New System.Windows.Forms.Splitter
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.TabControl2 = New System.Windows.Forms.TabControl
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.cfg_SteelPara = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.ctlSteel = New SteelProject.SteelControl
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.toolbarOpen = New System.Windows.Forms.ToolBarButton
        Me.toolbarSave = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.toolbarNew = New System.Windows.Forms.ToolBarButton
        Me.toolbarDel = New System.Windows.Forms.ToolBarButton
        Me.toolbarExit = New System.Windows.Forms.ToolBarButton
        Me.Splitter3 = New System.Windows.Forms.Splitter
        Me.ToolBarHelp = New System.Windows.Forms.ToolBarButton
        Me.TabControl1.SuspendLayout()
        Me.SteelCode.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.cfg_SteelPara, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Cad1
        '
        Me.Cad1.AutoScroll = True
        Me.Cad1.BackColor = System.Drawing.SystemColors.Control
        Me.Cad1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Cad1.Location = New System.Drawing.Point(0, 41)
        Me.Cad1.Name = "Cad1"
        Me.Cad1.Size = New System.Drawing.Size(632, 434)
        Me.Cad1.TabIndex = 2
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.MenuItem2})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenOpen, Me.MenSave})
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
        Me.MenuItem2.Index = 1
        Me.MenuItem2.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenSetGirdLine})
        Me.MenuItem2.Text = "视图"
        '
        'MenSetGirdLine
        '
        Me.MenSetGirdLine.Index = 0
        Me.MenSetGirdLine.Text = "设置网格"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.SteelCode)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Right
        Me.TabControl1.Location = New System.Drawing.Point(632, 41)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(174, 434)
        Me.TabControl1.TabIndex = 3
        '
        'SteelCode
        '
        Me.SteelCode.Controls.Add(Me.TVSteelCode)
        Me.SteelCode.Controls.Add(Me.Splitter2)
        Me.SteelCode.Controls.Add(Me.Panel1)
        Me.SteelCode.Location = New System.Drawing.Point(4, 21)
        Me.SteelCode.Name = "SteelCode"
        Me.SteelCode.Size = New System.Drawing.Size(166, 409)
        Me.SteelCode.TabIndex = 0
        Me.SteelCode.Text = "钢筋编号"
        '
        'TVSteelCode
        '
        Me.TVSteelCode.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TVSteelCode.HideSelection = False
        Me.TVSteelCode.ImageList = Me.ImageList1
        Me.TVSteelCode.Location = New System.Drawing.Point(0, 0)
        Me.TVSteelCode.Name = "TVSteelCode"
        Me.TVSteelCode.Size = New System.Drawing.Size(166, 313)
        Me.TVSteelCode.Sorted = True
        Me.TVSteelCode.TabIndex = 0
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'Splitter2
        '
        Me.Splitter2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Splitter2.Location = New System.Drawing.Point(0, 313)
        Me.Splitter2.Name = "Splitter2"
        Me.Splitter2.Size = New System.Drawing.Size(166, 4)
        Me.Splitter2.TabIndex = 2
        Me.Splitter2.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 317)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(166, 92)
        Me.Panel1.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.Location = New System.Drawing.Point(0, 54)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(164, 14)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "D 表示钢筋直径  PI=3.1415"
        '
        'Label4
        '
        Me.Label4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.Location = New System.Drawing.Point(0, 70)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(164, 14)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "SQRT 表示开平方"
        '
        'Label3
        '
        Me.Label3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.Location = New System.Drawing.Point(2, 38)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(164, 14)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Z3 表示90度弯钩增加长度"
        '
        'Label2
        '
        Me.Label2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.Location = New System.Drawing.Point(2, 21)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(164, 14)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Z2 表示135度弯钩增加长度"
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.Location = New System.Drawing.Point(2, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(160, 14)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Z1 表示180度弯钩增加长度"
        '
        'Splitter1
        '
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Splitter1.Location = New System.Drawing.Point(628, 41)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(4, 434)
        Me.Splitter1.TabIndex = 4
        Me.Splitter1.TabStop = False
        '
        'TabControl2
        '
        Me.TabControl2.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.TabControl2.Controls.Add(Me.TabPage2)
        Me.TabControl2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TabControl2.Location = New System.Drawing.Point(0, 479)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(806, 80)
        Me.TabControl2.TabIndex = 5
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.cfg_SteelPara)
        Me.TabPage2.Location = New System.Drawing.Point(4, 4)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(798, 55)
        Me.TabPage2.TabIndex = 0
        Me.TabPage2.Text = "计算公式"
        '
        'cfg_SteelPara
        '
        Me.cfg_SteelPara.ColumnInfo = "2,1,0,80,2000,0,Columns:1{Width:800;}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.cfg_SteelPara.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cfg_SteelPara.Location = New System.Drawing.Point(0, 0)
        Me.cfg_SteelPara.Name = "cfg_SteelPara"
        Me.cfg_SteelPara.Rows.Count = 2
        Me.cfg_SteelPara.Rows.Fixed = 0
        Me.cfg_SteelPara.Rows.MaxSize = 30
        Me.cfg_SteelPara.Rows.MinSize = 20
        Me.cfg_SteelPara.Size = New System.Drawing.Size(798, 55)
        Me.cfg_SteelPara.Styles = New C1.Win.C1FlexGrid.CellStyleCollection("Normal{Font:宋体, 9pt;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Fixed{BackColor:Control;ForeColor:ControlText;Border:Flat,1,ControlDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Highlight{BackColor:Highlight;ForeColor:HighlightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Search{BackColor:High" & _
                "light;ForeColor:HighlightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Frozen{BackColor:Beige;}" & Global.Microsoft.VisualBasic.ChrW(9) & "EmptyArea{BackColor:AppWorkspace;Border:Flat,1,ControlDarkDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "GrandTotal{BackColor:Black;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal0{BackColor:Con" & _
                "trolDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal1{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal2{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal3{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal4{BackColor:Co" & _
                "ntrolDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal5{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9))
        Me.cfg_SteelPara.TabIndex = 4
        '
        'ctlSteel
        '
        Me.ctlSteel.Location = New System.Drawing.Point(744, 552)
        Me.ctlSteel.Name = "ctlSteel"
        Me.ctlSteel.Size = New System.Drawing.Size(96, 40)
        Me.ctlSteel.TabIndex = 7
        Me.ctlSteel.Visible = False
        '
        'ToolBar1
        '
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.toolbarOpen, Me.toolbarSave, Me.ToolBarButton3, Me.toolbarNew, Me.toolbarDel, Me.ToolBarHelp, Me.toolbarExit})
        Me.ToolBar1.DropDownArrows = True
        Me.ToolBar1.ImageList = Me.ImageList1
        Me.ToolBar1.Location = New System.Drawing.Point(0, 0)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(806, 41)
        Me.ToolBar1.TabIndex = 8
        '
        'toolbarOpen
        '
        Me.toolbarOpen.ImageIndex = 1
        Me.toolbarOpen.Tag = "Open"
        Me.toolbarOpen.Text = "打 开"
        '
        'toolbarSave
        '
        Me.toolbarSave.ImageIndex = 2
        Me.toolbarSave.Tag = "Save"
        Me.toolbarSave.Text = "保 存"
        '
        'ToolBarButton3
        '
        Me.ToolBarButton3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'toolbarNew
        '
        Me.toolbarNew.ImageIndex = 5
        Me.toolbarNew.Tag = "New"
        Me.toolbarNew.Text = "新 增"
        '
        'toolbarDel
        '
        Me.toolbarDel.ImageIndex = 3
        Me.toolbarDel.Tag = "Del"
        Me.toolbarDel.Text = "删 除"
        '
        'toolbarExit
        '
        Me.toolbarExit.ImageIndex = 4
        Me.toolbarExit.Tag = "Exit"
        Me.toolbarExit.Text = "退 出"
        '
        'Splitter3
        '
        Me.Splitter3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Splitter3.Location = New System.Drawing.Point(0, 475)
        Me.Splitter3.Name = "Splitter3"
        Me.Splitter3.Size = New System.Drawing.Size(806, 4)
        Me.Splitter3.TabIndex = 9
        Me.Splitter3.TabStop = False
        '
        'ToolBarHelp
        '
        Me.ToolBarHelp.ImageIndex = 7
        Me.ToolBarHelp.Tag = "Help"
        Me.ToolBarHelp.Text = "帮助"
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(806, 559)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.Cad1)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Splitter3)
        Me.Controls.Add(Me.ctlSteel)
        Me.Controls.Add(Me.TabControl2)
        Me.Controls.Add(Me.ToolBar1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Menu = Me.MainMenu1
        Me.Name = "frmMain"
        Me.Text = "钢筋编辑器"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.TabControl1.ResumeLayout(False)
        Me.SteelCode.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        CType(Me.cfg_SteelPara, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
