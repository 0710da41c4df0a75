Partial Class Frm_BuBanJin
    Inherits System.Windows.Forms.Form

    '窗体重写 Dispose，以清理组件列表。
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
    Friend WithEvents labXX As System.Windows.Forms.Label
    Friend WithEvents cfg_BuBanJin As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents rbt1 As System.Windows.Forms.RadioButton
    Friend WithEvents rbt3 As System.Windows.Forms.RadioButton
    Friend WithEvents rbt2 As System.Windows.Forms.RadioButton
    Friend WithEvents rbt0 As System.Windows.Forms.RadioButton
    Friend WithEvents cmbGJ As System.Windows.Forms.ComboBox
    Friend WithEvents rbtFW2 As System.Windows.Forms.RadioButton
    Friend WithEvents rbtFW1 As System.Windows.Forms.RadioButton
    Friend WithEvents rbtFW0 As System.Windows.Forms.RadioButton
    Friend WithEvents rbt5 As System.Windows.Forms.RadioButton
    Friend WithEvents rbt4 As System.Windows.Forms.RadioButton
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnDel As System.Windows.Forms.Button
    Friend WithEvents lbParaName As System.Windows.Forms.Label
    Friend WithEvents lboxName As System.Windows.Forms.ListBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents grpFW As System.Windows.Forms.GroupBox
    Friend WithEvents grpType As System.Windows.Forms.GroupBox
    Friend WithEvents grpsteel As System.Windows.Forms.GroupBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents panelName As System.Windows.Forms.Panel
    Friend WithEvents lbbubancs As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.grpFW = New System.Windows.Forms.GroupBox()
        Me.rbtFW2 = New System.Windows.Forms.RadioButton()
        Me.rbtFW1 = New System.Windows.Forms.RadioButton()
        Me.rbtFW0 = New System.Windows.Forms.RadioButton()
        Me.grpType = New System.Windows.Forms.GroupBox()
        Me.rbt1 = New System.Windows.Forms.RadioButton()
        Me.rbt5 = New System.Windows.Forms.RadioButton()
        Me.rbt4 = New System.Windows.Forms.RadioButton()
        Me.rbt3 = New System.Windows.Forms.RadioButton()
        Me.rbt2 = New System.Windows.Forms.RadioButton()
        Me.rbt0 = New System.Windows.Forms.RadioButton()
        Me.cmbGJ = New System.Windows.Forms.ComboBox()
        Me.grpsteel = New System.Windows.Forms.GroupBox()
        Me.labXX = New System.Windows.Forms.Label()
        Me.cfg_BuBanJin = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.lbbubancs = New System.Windows.Forms.Label()
        Me.lboxName = New System.Windows.Forms.ListBox()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnDel = New System.Windows.Forms.Button()
        Me.lbParaName = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.panelName = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.grpFW.SuspendLayout()
        Me.grpType.SuspendLayout()
        Me.grpsteel.SuspendLayout()
        CType(Me.cfg_BuBanJin, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.panelName.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpFW
        '
        Me.grpFW.Controls.Add(Me.rbtFW2)
        Me.grpFW.Controls.Add(Me.rbtFW1)
        Me.grpFW.Controls.Add(Me.rbtFW0)
        Me.grpFW.Location = New System.Drawing.Point(5, 4)
        Me.grpFW.Name = "grpFW"
        Me.grpFW.Size = New System.Drawing.Size(187, 44)
        Me.grpFW.TabIndex = 0
        Me.grpFW.TabStop = False
        Me.grpFW.Text = "布置范围"
        '
        'rbtFW2
        '
        Me.rbtFW2.Enabled = False
        Me.rbtFW2.Location = New System.Drawing.Point(104, 16)
        Me.rbtFW2.Name = "rbtFW2"
        Me.rbtFW2.Size = New System.Drawing.Size(72, 24)
        Me.rbtFW2.TabIndex = 11
        Me.rbtFW2.Text = "自定义"
        '
        'rbtFW1
        '
        Me.rbtFW1.Location = New System.Drawing.Point(56, 16)
        Me.rbtFW1.Name = "rbtFW1"
        Me.rbtFW1.Size = New System.Drawing.Size(48, 24)
        Me.rbtFW1.TabIndex = 10
        Me.rbtFW1.Text = "多板"
        '
        'rbtFW0
        '
        Me.rbtFW0.Checked = True
        Me.rbtFW0.Location = New System.Drawing.Point(8, 16)
        Me.rbtFW0.Name = "rbtFW0"
        Me.rbtFW0.Size = New System.Drawing.Size(48, 24)
        Me.rbtFW0.TabIndex = 9
        Me.rbtFW0.TabStop = True
        Me.rbtFW0.Text = "单板"
        '
        'grpType
        '
        Me.grpType.Controls.Add(Me.rbt1)
        Me.grpType.Controls.Add(Me.rbt5)
        Me.grpType.Controls.Add(Me.rbt4)
        Me.grpType.Controls.Add(Me.rbt3)
        Me.grpType.Controls.Add(Me.rbt2)
        Me.grpType.Controls.Add(Me.rbt0)
        Me.grpType.Location = New System.Drawing.Point(5, 49)
        Me.grpType.Name = "grpType"
        Me.grpType.Size = New System.Drawing.Size(371, 44)
        Me.grpType.TabIndex = 1
        Me.grpType.TabStop = False
        Me.grpType.Text = "布置类型"
        '
        'rbt1
        '
        Me.rbt1.Location = New System.Drawing.Point(56, 16)
        Me.rbt1.Name = "rbt1"
        Me.rbt1.Size = New System.Drawing.Size(48, 24)
        Me.rbt1.TabIndex = 12
        Me.rbt1.Text = "垂直"
        '
        'rbt5
        '
        Me.rbt5.Location = New System.Drawing.Point(304, 16)
        Me.rbt5.Name = "rbt5"
        Me.rbt5.Size = New System.Drawing.Size(64, 24)
        Me.rbt5.TabIndex = 10
        Me.rbt5.Text = "放射筋"
        '
        'rbt4
        '
        Me.rbt4.Location = New System.Drawing.Point(240, 16)
        Me.rbt4.Name = "rbt4"
        Me.rbt4.Size = New System.Drawing.Size(64, 24)
        Me.rbt4.TabIndex = 9
        Me.rbt4.Text = "弧形筋"
        '
        'rbt3
        '
        Me.rbt3.Location = New System.Drawing.Point(168, 16)
        Me.rbt3.Name = "rbt3"
        Me.rbt3.Size = New System.Drawing.Size(72, 24)
        Me.rbt3.TabIndex = 8
        Me.rbt3.Text = "指定两点"
        '
        'rbt2
        '
        Me.rbt2.Location = New System.Drawing.Point(104, 16)
        Me.rbt2.Name = "rbt2"
        Me.rbt2.Size = New System.Drawing.Size(64, 24)
        Me.rbt2.TabIndex = 7
        Me.rbt2.Text = "平行边"
        '
        'rbt0
        '
        Me.rbt0.Checked = True
        Me.rbt0.Location = New System.Drawing.Point(8, 16)
        Me.rbt0.Name = "rbt0"
        Me.rbt0.Size = New System.Drawing.Size(48, 24)
        Me.rbt0.TabIndex = 6
        Me.rbt0.TabStop = True
        Me.rbt0.Text = "水平"
        '
        'cmbGJ
        '
        Me.cmbGJ.Items.AddRange(New Object() {"A8-200", "A10-200", "B18-200", "B20-200", "B21-200", "B25-200", "B28-200"})
        Me.cmbGJ.Location = New System.Drawing.Point(8, 16)
        Me.cmbGJ.Name = "cmbGJ"
        Me.cmbGJ.Size = New System.Drawing.Size(168, 20)
        Me.cmbGJ.TabIndex = 3
        Me.cmbGJ.Text = "A10-200"
        '
        'grpsteel
        '
        Me.grpsteel.Controls.Add(Me.cmbGJ)
        Me.grpsteel.Location = New System.Drawing.Point(192, 4)
        Me.grpsteel.Name = "grpsteel"
        Me.grpsteel.Size = New System.Drawing.Size(184, 44)
        Me.grpsteel.TabIndex = 4
        Me.grpsteel.TabStop = False
        Me.grpsteel.Text = "钢筋信息"
        '
        'labXX
        '
        Me.labXX.Location = New System.Drawing.Point(304, 96)
        Me.labXX.Name = "labXX"
        Me.labXX.Size = New System.Drawing.Size(72, 16)
        Me.labXX.TabIndex = 14
        Me.labXX.Text = "详细设置>>>"
        '
        'cfg_BuBanJin
        '
        Me.cfg_BuBanJin.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.cfg_BuBanJin.ColumnInfo = "10,1,0,0,0,0,Columns:"
        Me.cfg_BuBanJin.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cfg_BuBanJin.Location = New System.Drawing.Point(64, 0)
        Me.cfg_BuBanJin.Name = "cfg_BuBanJin"
        Me.cfg_BuBanJin.Size = New System.Drawing.Size(304, 168)
        Me.cfg_BuBanJin.Styles = New C1.Win.C1FlexGrid.CellStyleCollection("Normal{Font:宋体, 9pt;}" & Microsoft.VisualBasic.ChrW(9) & "Fixed{BackColor:Control;ForeColor:ControlText;Border:Flat,1,ControlDark,Both;}" & Microsoft.VisualBasic.ChrW(9) & "Highlight{BackColor:Highlight;ForeColor:H" & _
            "ighlightText;}" & Microsoft.VisualBasic.ChrW(9) & "Search{BackColor:Highlight;Fore" & _
            "Color:HighlightText;}" & Microsoft.VisualBasic.ChrW(9) & "Frozen{BackColor:Beige;" & _
            "}" & Microsoft.VisualBasic.ChrW(9) & "EmptyArea{BackColor:AppWorkspace;Border:Flat,1,ControlDark" & _
            "Dark,Both;}" & Microsoft.VisualBasic.ChrW(9) & "GrandTotal{BackColor:Black;ForeColor:White;}" & Microsoft.VisualBasic.ChrW(9) & "Subtotal0{BackColor:ControlDark" & _
            "Dark;ForeColor:White;}" & Microsoft.VisualBasic.ChrW(9) & "Subtotal1{BackColor:ControlDarkDark;ForeColor:White;}" & Microsoft.VisualBasic.ChrW(9) & "S" & _
            "ubtotal2{BackColor:ControlDarkDark;ForeColor:White;}" & Microsoft.VisualBasic.ChrW(9) & "Subtotal3{BackColo" & _
            "r:ControlDarkDark;ForeColor:White;}" & Microsoft.VisualBasic.ChrW(9) & "Subtotal4{Ba" & _
            "ckColor:ControlDarkDark;ForeColor:White;}" & Microsoft.VisualBasic.ChrW(9) & "Subtotal5{BackColo" & _
            "r:ControlDarkDark;ForeColor:White;}" & Microsoft.VisualBasic.ChrW(9) & "")
        Me.cfg_BuBanJin.TabIndex = 15
        Me.cfg_BuBanJin.Visible = False
        '
        'lbbubancs
        '
        Me.lbbubancs.AutoSize = True
        Me.lbbubancs.ForeColor = System.Drawing.Color.Red
        Me.lbbubancs.Location = New System.Drawing.Point(8, 95)
        Me.lbbubancs.Name = "lbbubancs"
        Me.lbbubancs.Size = New System.Drawing.Size(97, 17)
        Me.lbbubancs.TabIndex = 16
        Me.lbbubancs.Text = "当前布板筋参数:"
        '
        'lboxName
        '
        Me.lboxName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lboxName.ItemHeight = 12
        Me.lboxName.Location = New System.Drawing.Point(0, 0)
        Me.lboxName.Name = "lboxName"
        Me.lboxName.Size = New System.Drawing.Size(64, 148)
        Me.lboxName.TabIndex = 17
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(0, 0)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(32, 16)
        Me.btnAdd.TabIndex = 18
        Me.btnAdd.Text = "+"
        '
        'btnDel
        '
        Me.btnDel.Location = New System.Drawing.Point(32, 0)
        Me.btnDel.Name = "btnDel"
        Me.btnDel.Size = New System.Drawing.Size(32, 16)
        Me.btnDel.TabIndex = 19
        Me.btnDel.Text = "-"
        '
        'lbParaName
        '
        Me.lbParaName.AutoSize = True
        Me.lbParaName.Location = New System.Drawing.Point(100, 95)
        Me.lbParaName.Name = "lbParaName"
        Me.lbParaName.Size = New System.Drawing.Size(42, 17)
        Me.lbParaName.TabIndex = 20
        Me.lbParaName.Text = "bbjcs1"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(320, 285)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(56, 24)
        Me.btnCancel.TabIndex = 21
        Me.btnCancel.Text = "取消"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(256, 285)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(56, 24)
        Me.btnOK.TabIndex = 22
        Me.btnOK.Text = "确定"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.cfg_BuBanJin)
        Me.Panel1.Controls.Add(Me.panelName)
        Me.Panel1.Location = New System.Drawing.Point(8, 112)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(368, 168)
        Me.Panel1.TabIndex = 23
        '
        'panelName
        '
        Me.panelName.Controls.Add(Me.lboxName)
        Me.panelName.Controls.Add(Me.Panel3)
        Me.panelName.Dock = System.Windows.Forms.DockStyle.Left
        Me.panelName.Location = New System.Drawing.Point(0, 0)
        Me.panelName.Name = "panelName"
        Me.panelName.Size = New System.Drawing.Size(64, 168)
        Me.panelName.TabIndex = 20
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.btnAdd)
        Me.Panel3.Controls.Add(Me.btnDel)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(0, 152)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(64, 16)
        Me.Panel3.TabIndex = 20
        '
        'Frm_BuBanJin
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(386, 312)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lbParaName)
        Me.Controls.Add(Me.lbbubancs)
        Me.Controls.Add(Me.labXX)
        Me.Controls.Add(Me.grpsteel)
        Me.Controls.Add(Me.grpType)
        Me.Controls.Add(Me.grpFW)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "Frm_BuBanJin"
        Me.ShowInTaskbar = False
        Me.Text = "布板筋选项"
        Me.TopMost = True
        Me.grpFW.ResumeLayout(False)
        Me.grpType.ResumeLayout(False)
        Me.grpsteel.ResumeLayout(False)
        CType(Me.cfg_BuBanJin, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.panelName.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
