Partial Class Frm_ZhouWang
    Inherits System.Windows.Forms.Form

#Region " Windows 窗体设计器生成的代码 "

    'Form 重写 Dispose，以清理组件列表。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    Friend WithEvents picZhouXian As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cmbJiaoDu As System.Windows.Forms.ComboBox
    Friend WithEvents butOK As System.Windows.Forms.Button
    Friend WithEvents butCancel As System.Windows.Forms.Button
    Friend WithEvents TPageXia As System.Windows.Forms.TabPage
    Friend WithEvents TPageLift As System.Windows.Forms.TabPage
    Friend WithEvents TPageShang As System.Windows.Forms.TabPage
    Friend WithEvents TPageRight As System.Windows.Forms.TabPage
    Friend WithEvents TabCtlKaiJian As System.Windows.Forms.TabControl
    Friend WithEvents cfg_XiaKJ As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cfg_LiftKJ As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cfg_ShangKJ As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cfg_RightKJ As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cboxShowZS As System.Windows.Forms.CheckBox
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents menuInst As System.Windows.Forms.MenuItem
    Friend WithEvents menuDel As System.Windows.Forms.MenuItem
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.picZhouXian = New System.Windows.Forms.PictureBox
        Me.cfg_XiaKJ = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbJiaoDu = New System.Windows.Forms.ComboBox
        Me.butOK = New System.Windows.Forms.Button
        Me.butCancel = New System.Windows.Forms.Button
        Me.TabCtlKaiJian = New System.Windows.Forms.TabControl
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.menuInst = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.menuDel = New System.Windows.Forms.MenuItem
        Me.TPageXia = New System.Windows.Forms.TabPage
        Me.TPageLift = New System.Windows.Forms.TabPage
        Me.cfg_LiftKJ = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.TPageShang = New System.Windows.Forms.TabPage
        Me.cfg_ShangKJ = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.TPageRight = New System.Windows.Forms.TabPage
        Me.cfg_RightKJ = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.cboxShowZS = New System.Windows.Forms.CheckBox
        CType(Me.cfg_XiaKJ, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabCtlKaiJian.SuspendLayout()
        Me.TPageXia.SuspendLayout()
        Me.TPageLift.SuspendLayout()
        CType(Me.cfg_LiftKJ, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TPageShang.SuspendLayout()
        CType(Me.cfg_ShangKJ, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TPageRight.SuspendLayout()
        CType(Me.cfg_RightKJ, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'picZhouXian
        '
        Me.picZhouXian.BackColor = System.Drawing.SystemColors.ControlText
        Me.picZhouXian.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picZhouXian.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picZhouXian.Location = New System.Drawing.Point(0, 0)
        Me.picZhouXian.Name = "picZhouXian"
        Me.picZhouXian.Size = New System.Drawing.Size(384, 288)
        Me.picZhouXian.TabIndex = 0
        Me.picZhouXian.TabStop = False
        '
        'cfg_XiaKJ
        '
        Me.cfg_XiaKJ.ColumnInfo = "10,1,0,0,0,0,Columns:"
        Me.cfg_XiaKJ.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cfg_XiaKJ.Location = New System.Drawing.Point(0, 0)
        Me.cfg_XiaKJ.Name = "cfg_XiaKJ"
        Me.cfg_XiaKJ.Size = New System.Drawing.Size(200, 263)
        Me.cfg_XiaKJ.Styles = New C1.Win.C1FlexGrid.CellStyleCollection("Normal{Font:宋体, 9pt;}" & vbTab & _
            "Fixed{BackColor:Control;ForeColor:ControlText;Border:Flat,1,ControlDark,Both;}" & vbTab & _
            "Highlight{BackColor:Highlight;ForeColor:HighlightText;}" & vbTab & _
            "Search{BackColor:Highlight;ForeColor:HighlightText;}" & vbTab & _
            "Frozen{BackColor:Beige;}" & vbTab & _
            "EmptyArea{BackColor:AppWorkspace;Border:Flat,1,ControlDarkDark,Both;}" & vbTab & _
            "GrandTotal{BackColor:Black;ForeColor:White;}" & vbTab & _
            "Subtotal0{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & _
            "Subtotal1{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & _
            "Subtotal2{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & _
            "Subtotal3{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & _
            "Subtotal4{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & _
            "Subtotal5{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab)
        Me.cfg_XiaKJ.TabIndex = 1
        Me.cfg_XiaKJ.Tag = "0"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(124, 297)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 16)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "轴网旋转角度"
        '
        'cmbJiaoDu
        '
        Me.cmbJiaoDu.Items.AddRange(New Object() {"0", "10", "20", "30", "40", "45", "50", "60", "70", "80", "90", "120", "135", "180", "210", "235", "270", "315", "360"})
        Me.cmbJiaoDu.Location = New System.Drawing.Point(203, 294)
        Me.cmbJiaoDu.MaxLength = 3
        Me.cmbJiaoDu.Name = "cmbJiaoDu"
        Me.cmbJiaoDu.Size = New System.Drawing.Size(61, 20)
        Me.cmbJiaoDu.TabIndex = 4
        Me.cmbJiaoDu.Text = "0"
        '
        'butOK
        '
        Me.butOK.Location = New System.Drawing.Point(432, 292)
        Me.butOK.Name = "butOK"
        Me.butOK.Size = New System.Drawing.Size(72, 24)
        Me.butOK.TabIndex = 5
        Me.butOK.Text = "确定"
        '
        'butCancel
        '
        Me.butCancel.Location = New System.Drawing.Point(512, 292)
        Me.butCancel.Name = "butCancel"
        Me.butCancel.Size = New System.Drawing.Size(72, 24)
        Me.butCancel.TabIndex = 6
        Me.butCancel.Text = "取消"
        '
        'TabCtlKaiJian
        '
        Me.TabCtlKaiJian.ContextMenu = Me.ContextMenu1
        Me.TabCtlKaiJian.Controls.Add(Me.TPageXia)
        Me.TabCtlKaiJian.Controls.Add(Me.TPageLift)
        Me.TabCtlKaiJian.Controls.Add(Me.TPageShang)
        Me.TabCtlKaiJian.Controls.Add(Me.TPageRight)
        Me.TabCtlKaiJian.Dock = System.Windows.Forms.DockStyle.Right
        Me.TabCtlKaiJian.Location = New System.Drawing.Point(384, 0)
        Me.TabCtlKaiJian.Name = "TabCtlKaiJian"
        Me.TabCtlKaiJian.SelectedIndex = 0
        Me.TabCtlKaiJian.Size = New System.Drawing.Size(208, 288)
        Me.TabCtlKaiJian.TabIndex = 7
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.menuInst, Me.MenuItem3, Me.menuDel})
        '
        'menuInst
        '
        Me.menuInst.Index = 0
        Me.menuInst.Text = "插入"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 1
        Me.MenuItem3.Text = "-"
        '
        'menuDel
        '
        Me.menuDel.Index = 2
        Me.menuDel.Text = "删除"
        '
        'TPageXia
        '
        Me.TPageXia.Controls.Add(Me.cfg_XiaKJ)
        Me.TPageXia.Location = New System.Drawing.Point(4, 21)
        Me.TPageXia.Name = "TPageXia"
        Me.TPageXia.Size = New System.Drawing.Size(200, 263)
        Me.TPageXia.TabIndex = 0
        Me.TPageXia.Text = "下开间"
        '
        'TPageLift
        '
        Me.TPageLift.Controls.Add(Me.cfg_LiftKJ)
        Me.TPageLift.Location = New System.Drawing.Point(4, 21)
        Me.TPageLift.Name = "TPageLift"
        Me.TPageLift.Size = New System.Drawing.Size(200, 263)
        Me.TPageLift.TabIndex = 1
        Me.TPageLift.Text = "左开间"
        '
        'cfg_LiftKJ
        '
        Me.cfg_LiftKJ.ColumnInfo = "10,1,0,0,0,0,Columns:"
        Me.cfg_LiftKJ.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cfg_LiftKJ.Location = New System.Drawing.Point(0, 0)
        Me.cfg_LiftKJ.Name = "cfg_LiftKJ"
        Me.cfg_LiftKJ.Size = New System.Drawing.Size(200, 263)
        Me.cfg_LiftKJ.Styles = New C1.Win.C1FlexGrid.CellStyleCollection("Normal{Font:宋体, 9pt;}" & vbTab & _
            "Fixed{BackColor:Control;ForeColor:ControlText;Border:Flat,1,ControlDark,Both;}" & vbTab & _
            "Highlight{BackColor:Highlight;ForeColor:HighlightText;}" & vbTab & _
            "Search{BackColor:Highlight;ForeColor:HighlightText;}" & vbTab & _
            "Frozen{BackColor:Beige;}" & vbTab & _
            "EmptyArea{BackColor:AppWorkspace;Border:Flat,1,ControlDarkDark,Both;}" & vbTab & _
            "GrandTotal{BackColor:Black;ForeColor:White;}" & vbTab & _
            "Subtotal0{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & _
            "Subtotal1{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & _
            "Subtotal2{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & _
            "Subtotal3{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & _
            "Subtotal4{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & _
            "Subtotal5{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab)
        Me.cfg_LiftKJ.TabIndex = 2
        Me.cfg_LiftKJ.Tag = "1"
        '
        'TPageShang
        '
        Me.TPageShang.Controls.Add(Me.cfg_ShangKJ)
        Me.TPageShang.Location = New System.Drawing.Point(4, 21)
        Me.TPageShang.Name = "TPageShang"
        Me.TPageShang.Size = New System.Drawing.Size(200, 263)
        Me.TPageShang.TabIndex = 2
        Me.TPageShang.Text = "上开间"
        '
        'cfg_ShangKJ
        '
        Me.cfg_ShangKJ.ColumnInfo = "10,1,0,0,0,0,Columns:"
        Me.cfg_ShangKJ.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cfg_ShangKJ.Location = New System.Drawing.Point(0, 0)
        Me.cfg_ShangKJ.Name = "cfg_ShangKJ"
        Me.cfg_ShangKJ.Size = New System.Drawing.Size(200, 263)
        Me.cfg_ShangKJ.Styles = New C1.Win.C1FlexGrid.CellStyleCollection("Normal{Font:宋体, 9pt;}" & vbTab & _
            "Fixed{BackColor:Control;ForeColor:ControlText;Border:Flat,1,ControlDark,Both;}" & vbTab & _
            "Highlight{BackColor:Highlight;ForeColor:HighlightText;}" & vbTab & _
            "Search{BackColor:Highlight;ForeColor:HighlightText;}" & vbTab & _
            "Frozen{BackColor:Beige;}" & vbTab & _
            "EmptyArea{BackColor:AppWorkspace;Border:Flat,1,ControlDarkDark,Both;}" & vbTab & _
            "GrandTotal{BackColor:Black;ForeColor:White;}" & vbTab & _
            "Subtotal0{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & _
            "Subtotal1{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & _
            "Subtotal2{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & _
            "Subtotal3{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & _
            "Subtotal4{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & _
            "Subtotal5{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab)
        Me.cfg_ShangKJ.TabIndex = 2
        Me.cfg_ShangKJ.Tag = "2"
        '
        'TPageRight
        '
        Me.TPageRight.Controls.Add(Me.cfg_RightKJ)
        Me.TPageRight.Location = New System.Drawing.Point(4, 21)
        Me.TPageRight.Name = "TPageRight"
        Me.TPageRight.Size = New System.Drawing.Size(200, 263)
        Me.TPageRight.TabIndex = 3
        Me.TPageRight.Text = "右开间"
        '
        'cfg_RightKJ
        '
        Me.cfg_RightKJ.ColumnInfo = "10,1,0,0,0,0,Columns:"
        Me.cfg_RightKJ.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cfg_RightKJ.Location = New System.Drawing.Point(0, 0)
        Me.cfg_RightKJ.Name = "cfg_RightKJ"
        Me.cfg_RightKJ.Size = New System.Drawing.Size(200, 263)
        Me.cfg_RightKJ.Styles = New C1.Win.C1FlexGrid.CellStyleCollection("Normal{Font:宋体, 9pt;}" & vbTab & _
            "Fixed{BackColor:Control;ForeColor:ControlText;Border:Flat,1,ControlDark,Both;}" & vbTab & _
            "Highlight{BackColor:Highlight;ForeColor:HighlightText;}" & vbTab & _
            "Search{BackColor:Highlight;ForeColor:HighlightText;}" & vbTab & _
            "Frozen{BackColor:Beige;}" & vbTab & _
            "EmptyArea{BackColor:AppWorkspace;Border:Flat,1,ControlDarkDark,Both;}" & vbTab & _
            "GrandTotal{BackColor:Black;ForeColor:White;}" & vbTab & _
            "Subtotal0{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & _
            "Subtotal1{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & _
            "Subtotal2{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & _
            "Subtotal3{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & _
            "Subtotal4{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & _
            "Subtotal5{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab)
        Me.cfg_RightKJ.TabIndex = 2
        Me.cfg_RightKJ.Tag = "3"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.picZhouXian)
        Me.Panel1.Controls.Add(Me.TabCtlKaiJian)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(592, 288)
        Me.Panel1.TabIndex = 8
        '
        'cboxShowZS
        '
        Me.cboxShowZS.Checked = True
        Me.cboxShowZS.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cboxShowZS.Location = New System.Drawing.Point(8, 292)
        Me.cboxShowZS.Name = "cboxShowZS"
        Me.cboxShowZS.TabIndex = 9
        Me.cboxShowZS.Text = "显示轴距标注"
        '
        'Frm_ZhouWang
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(592, 320)
        Me.Controls.Add(Me.cboxShowZS)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.butCancel)
        Me.Controls.Add(Me.butOK)
        Me.Controls.Add(Me.cmbJiaoDu)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "Frm_ZhouWang"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "直线轴网"
        CType(Me.cfg_XiaKJ, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabCtlKaiJian.ResumeLayout(False)
        Me.TPageXia.ResumeLayout(False)
        Me.TPageLift.ResumeLayout(False)
        CType(Me.cfg_LiftKJ, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TPageShang.ResumeLayout(False)
        CType(Me.cfg_ShangKJ, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TPageRight.ResumeLayout(False)
        CType(Me.cfg_RightKJ, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
