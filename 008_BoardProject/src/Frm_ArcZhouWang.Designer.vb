<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_ArcZhouWang
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents cboxShowZS As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents picZhouXian As System.Windows.Forms.PictureBox
    Friend WithEvents TPageYuanXinJiao As System.Windows.Forms.TabPage
    Friend WithEvents cfg_JiaoDu As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents TPageJinShen As System.Windows.Forms.TabPage
    Friend WithEvents cfg_JinShen As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents butCancel As System.Windows.Forms.Button
    Friend WithEvents butOK As System.Windows.Forms.Button
    Friend WithEvents cmbJiaoDu As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbBanJin As System.Windows.Forms.ComboBox
    Friend WithEvents TabCtlKaiJian As System.Windows.Forms.TabControl
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents menuInst As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents menuDel As System.Windows.Forms.MenuItem

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.cboxShowZS = New System.Windows.Forms.CheckBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.picZhouXian = New System.Windows.Forms.PictureBox
        Me.TabCtlKaiJian = New System.Windows.Forms.TabControl
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.menuInst = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.menuDel = New System.Windows.Forms.MenuItem
        Me.TPageYuanXinJiao = New System.Windows.Forms.TabPage
        Me.cfg_JiaoDu = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.TPageJinShen = New System.Windows.Forms.TabPage
        Me.cfg_JinShen = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.butCancel = New System.Windows.Forms.Button
        Me.butOK = New System.Windows.Forms.Button
        Me.cmbJiaoDu = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmbBanJin = New System.Windows.Forms.ComboBox
        Me.Panel1.SuspendLayout()
        Me.TabCtlKaiJian.SuspendLayout()
        Me.TPageYuanXinJiao.SuspendLayout()
        CType(Me.cfg_JiaoDu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TPageJinShen.SuspendLayout()
        CType(Me.cfg_JinShen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cboxShowZS
        '
        Me.cboxShowZS.Checked = True
        Me.cboxShowZS.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cboxShowZS.Location = New System.Drawing.Point(2, 293)
        Me.cboxShowZS.Name = "cboxShowZS"
        Me.cboxShowZS.TabIndex = 15
        Me.cboxShowZS.Text = "显示轴距标注"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.picZhouXian)
        Me.Panel1.Controls.Add(Me.TabCtlKaiJian)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(608, 288)
        Me.Panel1.TabIndex = 14
        '
        'picZhouXian
        '
        Me.picZhouXian.BackColor = System.Drawing.SystemColors.ControlText
        Me.picZhouXian.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picZhouXian.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picZhouXian.Location = New System.Drawing.Point(0, 0)
        Me.picZhouXian.Name = "picZhouXian"
        Me.picZhouXian.Size = New System.Drawing.Size(400, 288)
        Me.picZhouXian.TabIndex = 0
        Me.picZhouXian.TabStop = False
        '
        'TabCtlKaiJian
        '
        Me.TabCtlKaiJian.ContextMenu = Me.ContextMenu1
        Me.TabCtlKaiJian.Controls.Add(Me.TPageYuanXinJiao)
        Me.TabCtlKaiJian.Controls.Add(Me.TPageJinShen)
        Me.TabCtlKaiJian.Dock = System.Windows.Forms.DockStyle.Right
        Me.TabCtlKaiJian.Location = New System.Drawing.Point(400, 0)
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
        'TPageYuanXinJiao
        '
        Me.TPageYuanXinJiao.Controls.Add(Me.cfg_JiaoDu)
        Me.TPageYuanXinJiao.Location = New System.Drawing.Point(4, 21)
        Me.TPageYuanXinJiao.Name = "TPageYuanXinJiao"
        Me.TPageYuanXinJiao.Size = New System.Drawing.Size(200, 263)
        Me.TPageYuanXinJiao.TabIndex = 0
        Me.TPageYuanXinJiao.Text = "圆心角"
        '
        'cfg_JiaoDu
        '
        Me.cfg_JiaoDu.ColumnInfo = "10,1,0,0,0,0,Columns:"
        Me.cfg_JiaoDu.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cfg_JiaoDu.Location = New System.Drawing.Point(0, 0)
        Me.cfg_JiaoDu.Name = "cfg_JiaoDu"
        Me.cfg_JiaoDu.Size = New System.Drawing.Size(200, 263)
        Me.cfg_JiaoDu.Styles = New C1.Win.C1FlexGrid.CellStyleCollection("Normal{Font:宋体, 9pt;}" & Microsoft.VisualBasic.ChrW(9) & "Fixed{BackColor:Control;ForeColor:ControlText;Border:Flat,1,ControlDark,Both;}" & Microsoft.VisualBasic.ChrW(9) & "Highlight{BackColor:Highlight;ForeColor:HighlightText;}" & Microsoft.VisualBasic.ChrW(9) & "Search{BackColor:Highlight;ForeColor:HighlightText;}" & Microsoft.VisualBasic.ChrW(9) & "Frozen{BackColor:Beige;}" & Microsoft.VisualBasic.ChrW(9) & "EmptyArea{BackColor:AppWorkspace;Border:Flat,1,ControlDarkDark,Both;}" & Microsoft.VisualBasic.ChrW(9) & "GrandTotal{BackColor:Black;ForeColor:White;}" & Microsoft.VisualBasic.ChrW(9) & "Subtotal0{BackColor:ControlDarkDark;ForeColor:White;}" & Microsoft.VisualBasic.ChrW(9) & "Subtotal1{BackColor:ControlDarkDark;ForeColor:White;}" & Microsoft.VisualBasic.ChrW(9) & "Subtotal2{BackColor:ControlDarkDark;ForeColor:White;}" & Microsoft.VisualBasic.ChrW(9) & "Subtotal3{BackColor:ControlDarkDark;ForeColor:White;}" & Microsoft.VisualBasic.ChrW(9) & "Subtotal4{BackColor:ControlDarkDark;ForeColor:White;}" & Microsoft.VisualBasic.ChrW(9) & "Subtotal5{BackColor:ControlDarkDark;ForeColor:White;}" & Microsoft.VisualBasic.ChrW(9))
        Me.cfg_JiaoDu.TabIndex = 1
        Me.cfg_JiaoDu.Tag = "0"
        '
        'TPageJinShen
        '
        Me.TPageJinShen.Controls.Add(Me.cfg_JinShen)
        Me.TPageJinShen.Location = New System.Drawing.Point(4, 21)
        Me.TPageJinShen.Name = "TPageJinShen"
        Me.TPageJinShen.Size = New System.Drawing.Size(200, 263)
        Me.TPageJinShen.TabIndex = 1
        Me.TPageJinShen.Text = "进深"
        Me.TPageJinShen.Visible = False
        '
        'cfg_JinShen
        '
        Me.cfg_JinShen.ColumnInfo = "10,1,0,0,0,0,Columns:"
        Me.cfg_JinShen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cfg_JinShen.Location = New System.Drawing.Point(0, 0)
        Me.cfg_JinShen.Name = "cfg_JinShen"
        Me.cfg_JinShen.Size = New System.Drawing.Size(200, 263)
        Me.cfg_JinShen.Styles = New C1.Win.C1FlexGrid.CellStyleCollection("Normal{Font:宋体, 9pt;}" & Microsoft.VisualBasic.ChrW(9) & "Fixed{BackColor:Control;ForeColor:ControlText;Border:Flat,1,ControlDark,Both;}" & Microsoft.VisualBasic.ChrW(9) & "Highlight{BackColor:Highlight;ForeColor:HighlightText;}" & Microsoft.VisualBasic.ChrW(9) & "Search{BackColor:Highlight;ForeColor:HighlightText;}" & Microsoft.VisualBasic.ChrW(9) & "Frozen{BackColor:Beige;}" & Microsoft.VisualBasic.ChrW(9) & "EmptyArea{BackColor:AppWorkspace;Border:Flat,1,ControlDarkDark,Both;}" & Microsoft.VisualBasic.ChrW(9) & "GrandTotal{BackColor:Black;ForeColor:White;}" & Microsoft.VisualBasic.ChrW(9) & "Subtotal0{BackColor:ControlDarkDark;ForeColor:White;}" & Microsoft.VisualBasic.ChrW(9) & "Subtotal1{BackColor:ControlDarkDark;ForeColor:White;}" & Microsoft.VisualBasic.ChrW(9) & "Subtotal2{BackColor:ControlDarkDark;ForeColor:White;}" & Microsoft.VisualBasic.ChrW(9) & "Subtotal3{BackColor:ControlDarkDark;ForeColor:White;}" & Microsoft.VisualBasic.ChrW(9) & "Subtotal4{BackColor:ControlDarkDark;ForeColor:White;}" & Microsoft.VisualBasic.ChrW(9) & "Subtotal5{BackColor:ControlDarkDark;ForeColor:White;}" & Microsoft.VisualBasic.ChrW(9))
        Me.cfg_JinShen.TabIndex = 2
        Me.cfg_JinShen.Tag = "1"
        '
        'butCancel
        '
        Me.butCancel.Location = New System.Drawing.Point(528, 293)
        Me.butCancel.Name = "butCancel"
        Me.butCancel.Size = New System.Drawing.Size(72, 24)
        Me.butCancel.TabIndex = 13
        Me.butCancel.Text = "取消"
        '
        'butOK
        '
        Me.butOK.Location = New System.Drawing.Point(448, 293)
        Me.butOK.Name = "butOK"
        Me.butOK.Size = New System.Drawing.Size(72, 24)
        Me.butOK.TabIndex = 12
        Me.butOK.Text = "确定"
        '
        'cmbJiaoDu
        '
        Me.cmbJiaoDu.Items.AddRange(New Object() {"0", "10", "20", "30", "40", "45", "50", "60", "70", "80", "90", "120", "135", "180", "210", "235", "270", "315", "360"})
        Me.cmbJiaoDu.Location = New System.Drawing.Point(192, 295)
        Me.cmbJiaoDu.MaxLength = 3
        Me.cmbJiaoDu.Name = "cmbJiaoDu"
        Me.cmbJiaoDu.Size = New System.Drawing.Size(61, 20)
        Me.cmbJiaoDu.TabIndex = 11
        Me.cmbJiaoDu.Text = "0"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(112, 298)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 16)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "轴网旋转角度"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(268, 299)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 16)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "内圆弧半径"
        '
        'cmbBanJin
        '
        Me.cmbBanJin.Items.AddRange(New Object() {"0", "1000", "2000", "3000", "4000", "5000", "6000", "7000", "8000", "9000", "10000", "12000"})
        Me.cmbBanJin.Location = New System.Drawing.Point(336, 295)
        Me.cmbBanJin.MaxLength = 10
        Me.cmbBanJin.Name = "cmbBanJin"
        Me.cmbBanJin.Size = New System.Drawing.Size(64, 20)
        Me.cmbBanJin.TabIndex = 17
        Me.cmbBanJin.Text = "0"
        '
        'Frm_ArcZhouWang
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(608, 320)
        Me.Controls.Add(Me.cmbBanJin)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cboxShowZS)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.butCancel)
        Me.Controls.Add(Me.butOK)
        Me.Controls.Add(Me.cmbJiaoDu)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "Frm_ArcZhouWang"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "圆弧轴网"
        Me.Panel1.ResumeLayout(False)
        Me.TabCtlKaiJian.ResumeLayout(False)
        Me.TPageYuanXinJiao.ResumeLayout(False)
        CType(Me.cfg_JiaoDu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TPageJinShen.ResumeLayout(False)
        CType(Me.cfg_JinShen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
