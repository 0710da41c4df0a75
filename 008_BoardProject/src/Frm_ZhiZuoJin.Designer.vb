Partial Class Frm_ZhiZuoJin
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
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents rbHX As System.Windows.Forms.RadioButton
    Friend WithEvents rbLT As System.Windows.Forms.RadioButton
    Friend WithEvents rbZZ As System.Windows.Forms.RadioButton
    Friend WithEvents cmbGJ As System.Windows.Forms.ComboBox
    Friend WithEvents txtLeftLen As System.Windows.Forms.ComboBox
    Friend WithEvents txtRightLen As System.Windows.Forms.ComboBox
    Friend WithEvents cfg_ZhiZhuoJin As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents labXX As System.Windows.Forms.Label
    Friend WithEvents lbParaName As System.Windows.Forms.Label
    Friend WithEvents btnDel As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents lboxName As System.Windows.Forms.ListBox
    Friend WithEvents panelname As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents grpFW As System.Windows.Forms.GroupBox
    Friend WithEvents lbbubancs As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.grpFW = New System.Windows.Forms.GroupBox
        Me.rbHX = New System.Windows.Forms.RadioButton
        Me.rbLT = New System.Windows.Forms.RadioButton
        Me.rbZZ = New System.Windows.Forms.RadioButton
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.cmbGJ = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtLeftLen = New System.Windows.Forms.ComboBox
        Me.txtRightLen = New System.Windows.Forms.ComboBox
        Me.cfg_ZhiZhuoJin = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.labXX = New System.Windows.Forms.Label
        Me.lbParaName = New System.Windows.Forms.Label
        Me.btnDel = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.lboxName = New System.Windows.Forms.ListBox
        Me.lbbubancs = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.panelname = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.grpFW.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.cfg_ZhiZhuoJin, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.panelname.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpFW
        '
        Me.grpFW.Controls.Add(Me.rbHX)
        Me.grpFW.Controls.Add(Me.rbLT)
        Me.grpFW.Controls.Add(Me.rbZZ)
        Me.grpFW.Location = New System.Drawing.Point(8, 3)
        Me.grpFW.Name = "grpFW"
        Me.grpFW.Size = New System.Drawing.Size(120, 85)
        Me.grpFW.TabIndex = 1
        Me.grpFW.TabStop = False
        Me.grpFW.Text = "布置范围"
        '
        'rbHX
        '
        Me.rbHX.Enabled = False
        Me.rbHX.Location = New System.Drawing.Point(8, 59)
        Me.rbHX.Name = "rbHX"
        Me.rbHX.Size = New System.Drawing.Size(72, 24)
        Me.rbHX.TabIndex = 11
        Me.rbHX.Text = "画线布置"
        '
        'rbLT
        '
        Me.rbLT.Location = New System.Drawing.Point(8, 37)
        Me.rbLT.Name = "rbLT"
        Me.rbLT.TabIndex = 10
        Me.rbLT.Text = "支座拉通布置"
        '
        'rbZZ
        '
        Me.rbZZ.Checked = True
        Me.rbZZ.Location = New System.Drawing.Point(8, 15)
        Me.rbZZ.Name = "rbZZ"
        Me.rbZZ.Size = New System.Drawing.Size(88, 24)
        Me.rbZZ.TabIndex = 9
        Me.rbZZ.TabStop = True
        Me.rbZZ.Text = "沿支座布置"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.cmbGJ)
        Me.GroupBox3.Location = New System.Drawing.Point(128, 3)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(160, 44)
        Me.GroupBox3.TabIndex = 5
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "钢筋信息"
        '
        'cmbGJ
        '
        Me.cmbGJ.Items.AddRange(New Object() {"A8-200", "A10-200", "B18-200", "B20-200", "B21-200", "B25-200", "B28-200"})
        Me.cmbGJ.Location = New System.Drawing.Point(8, 16)
        Me.cmbGJ.Name = "cmbGJ"
        Me.cmbGJ.Size = New System.Drawing.Size(144, 20)
        Me.cmbGJ.TabIndex = 3
        Me.cmbGJ.Text = "A10-200"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(134, 54)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(66, 17)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "左长度(mm)"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(134, 74)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(66, 17)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "右长度(mm)"
        '
        'txtLeftLen
        '
        Me.txtLeftLen.Items.AddRange(New Object() {"0", "600", "1200", "1500", "2000", "2500", "3000"})
        Me.txtLeftLen.Location = New System.Drawing.Point(200, 48)
        Me.txtLeftLen.Name = "txtLeftLen"
        Me.txtLeftLen.Size = New System.Drawing.Size(88, 20)
        Me.txtLeftLen.TabIndex = 10
        Me.txtLeftLen.Text = "1200"
        '
        'txtRightLen
        '
        Me.txtRightLen.Items.AddRange(New Object() {"0", "600", "1200", "1500", "2000", "2500", "3000"})
        Me.txtRightLen.Location = New System.Drawing.Point(200, 72)
        Me.txtRightLen.Name = "txtRightLen"
        Me.txtRightLen.Size = New System.Drawing.Size(88, 20)
        Me.txtRightLen.TabIndex = 11
        Me.txtRightLen.Text = "1200"
        '
        'cfg_ZhiZhuoJin
        '
        Me.cfg_ZhiZhuoJin.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.cfg_ZhiZhuoJin.ColumnInfo = "10,1,0,0,0,0,Columns:"
        Me.cfg_ZhiZhuoJin.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cfg_ZhiZhuoJin.Location = New System.Drawing.Point(64, 0)
        Me.cfg_ZhiZhuoJin.Name = "cfg_ZhiZhuoJin"
        Me.cfg_ZhiZhuoJin.Size = New System.Drawing.Size(216, 152)
        Me.cfg_ZhiZhuoJin.Styles = New C1.Win.C1FlexGrid.CellStyleCollection("Normal{Font:宋体, 9pt;}" & vbTab & "Fixed{BackColor:Control;ForeColor:ControlText;Border:Flat,1,ControlDark,Both;}" & vbTab & "Highlight{BackColor:Highlight;ForeColor:HighlightText;}" & vbTab & "Search{BackColor:Highlight;ForeColor:HighlightText;}" & vbTab & "Frozen{BackColor:Beige;}" & vbTab & "EmptyArea{BackColor:AppWorkspace;Border:Flat,1,ControlDarkDark,Both;}" & vbTab & "GrandTotal{BackColor:Black;ForeColor:White;}" & vbTab & "Subtotal0{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & "Subtotal1{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & "Subtotal2{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & "Subtotal3{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & "Subtotal4{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & "Subtotal5{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab)
        Me.cfg_ZhiZhuoJin.TabIndex = 12
        Me.cfg_ZhiZhuoJin.Visible = False
        '
        'labXX
        '
        Me.labXX.Location = New System.Drawing.Point(216, 96)
        Me.labXX.Name = "labXX"
        Me.labXX.Size = New System.Drawing.Size(72, 16)
        Me.labXX.TabIndex = 13
        Me.labXX.Text = "详细设置>>>"
        '
        'lbParaName
        '
        Me.lbParaName.AutoSize = True
        Me.lbParaName.Location = New System.Drawing.Point(102, 94)
        Me.lbParaName.Name = "lbParaName"
        Me.lbParaName.Size = New System.Drawing.Size(42, 17)
        Me.lbParaName.TabIndex = 25
        Me.lbParaName.Text = "zzjcs1"
        '
        'btnDel
        '
        Me.btnDel.Location = New System.Drawing.Point(32, 0)
        Me.btnDel.Name = "btnDel"
        Me.btnDel.Size = New System.Drawing.Size(32, 16)
        Me.btnDel.TabIndex = 24
        Me.btnDel.Text = "-"
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(0, 0)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(32, 16)
        Me.btnAdd.TabIndex = 23
        Me.btnAdd.Text = "+"
        '
        'lboxName
        '
        Me.lboxName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lboxName.ItemHeight = 12
        Me.lboxName.Location = New System.Drawing.Point(0, 0)
        Me.lboxName.Name = "lboxName"
        Me.lboxName.Size = New System.Drawing.Size(64, 136)
        Me.lboxName.TabIndex = 22
        '
        'lbbubancs
        '
        Me.lbbubancs.AutoSize = True
        Me.lbbubancs.ForeColor = System.Drawing.Color.Red
        Me.lbbubancs.Location = New System.Drawing.Point(8, 94)
        Me.lbbubancs.Name = "lbbubancs"
        Me.lbbubancs.Size = New System.Drawing.Size(97, 17)
        Me.lbbubancs.TabIndex = 21
        Me.lbbubancs.Text = "当前支座筋参数:"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(168, 268)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(56, 24)
        Me.btnOK.TabIndex = 27
        Me.btnOK.Text = "确定"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(232, 268)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(56, 24)
        Me.btnCancel.TabIndex = 26
        Me.btnCancel.Text = "取消"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.cfg_ZhiZhuoJin)
        Me.Panel1.Controls.Add(Me.panelname)
        Me.Panel1.Location = New System.Drawing.Point(8, 112)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(280, 152)
        Me.Panel1.TabIndex = 28
        '
        'panelname
        '
        Me.panelname.Controls.Add(Me.lboxName)
        Me.panelname.Controls.Add(Me.Panel2)
        Me.panelname.Dock = System.Windows.Forms.DockStyle.Left
        Me.panelname.Location = New System.Drawing.Point(0, 0)
        Me.panelname.Name = "panelname"
        Me.panelname.Size = New System.Drawing.Size(64, 152)
        Me.panelname.TabIndex = 23
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.btnDel)
        Me.Panel2.Controls.Add(Me.btnAdd)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 136)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(64, 16)
        Me.Panel2.TabIndex = 13
        '
        'Frm_ZhiZuoJin
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(298, 296)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lbParaName)
        Me.Controls.Add(Me.lbbubancs)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.labXX)
        Me.Controls.Add(Me.txtRightLen)
        Me.Controls.Add(Me.txtLeftLen)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.grpFW)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "Frm_ZhiZuoJin"
        Me.ShowInTaskbar = False
        Me.Text = "支座筋"
        Me.TopMost = True
        Me.grpFW.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.cfg_ZhiZhuoJin, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.panelname.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
