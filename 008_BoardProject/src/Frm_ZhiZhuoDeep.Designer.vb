Partial Class Frm_ZhiZhuoDeep
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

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
    '可以使用 Windows 窗体设计器修改它。  不要使用代码编辑器修改它。
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtZhiZhouDeep As System.Windows.Forms.TextBox
    Friend WithEvents txtPianXing As System.Windows.Forms.TextBox
    Friend WithEvents ltbDeep As System.Windows.Forms.ListBox
    Friend WithEvents rbGB As System.Windows.Forms.RadioButton
    Friend WithEvents rbZX As System.Windows.Forms.RadioButton
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents conAddZZ As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents conDelZZ As System.Windows.Forms.MenuItem
    Friend WithEvents btDel As System.Windows.Forms.Button
    Friend WithEvents btAdd As System.Windows.Forms.Button
    Friend WithEvents ckXuanTiaoZZ As System.Windows.Forms.CheckBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.ltbDeep = New System.Windows.Forms.ListBox()
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu()
        Me.conAddZZ = New System.Windows.Forms.MenuItem()
        Me.MenuItem2 = New System.Windows.Forms.MenuItem()
        Me.conDelZZ = New System.Windows.Forms.MenuItem()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rbGB = New System.Windows.Forms.RadioButton()
        Me.rbZX = New System.Windows.Forms.RadioButton()
        Me.txtPianXing = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtZhiZhouDeep = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btDel = New System.Windows.Forms.Button()
        Me.btAdd = New System.Windows.Forms.Button()
        Me.ckXuanTiaoZZ = New System.Windows.Forms.CheckBox()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ltbDeep
        '
        Me.ltbDeep.ContextMenu = Me.ContextMenu1
        Me.ltbDeep.ItemHeight = 12
        Me.ltbDeep.Location = New System.Drawing.Point(0, -1)
        Me.ltbDeep.Name = "ltbDeep"
        Me.ltbDeep.Size = New System.Drawing.Size(72, 124)
        Me.ltbDeep.TabIndex = 0
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.conAddZZ, Me.MenuItem2, Me.conDelZZ})
        '
        'conAddZZ
        '
        Me.conAddZZ.Index = 0
        Me.conAddZZ.Text = "增加"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 1
        Me.MenuItem2.Text = "-"
        '
        'conDelZZ
        '
        Me.conDelZZ.Index = 2
        Me.conDelZZ.Text = "删除"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rbGB)
        Me.GroupBox1.Controls.Add(Me.rbZX)
        Me.GroupBox1.Controls.Add(Me.txtPianXing)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtZhiZhouDeep)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(72, -5)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(104, 141)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'rbGB
        '
        Me.rbGB.Checked = True
        Me.rbGB.Location = New System.Drawing.Point(8, 90)
        Me.rbGB.Name = "rbGB"
        Me.rbGB.Size = New System.Drawing.Size(88, 22)
        Me.rbGB.TabIndex = 9
        Me.rbGB.TabStop = True
        Me.rbGB.Text = "光标布置"
        '
        'rbZX
        '
        Me.rbZX.Location = New System.Drawing.Point(8, 112)
        Me.rbZX.Name = "rbZX"
        Me.rbZX.Size = New System.Drawing.Size(88, 24)
        Me.rbZX.TabIndex = 8
        Me.rbZX.Text = "轴线布置"
        '
        'txtPianXing
        '
        Me.txtPianXing.Location = New System.Drawing.Point(8, 69)
        Me.txtPianXing.Name = "txtPianXing"
        Me.txtPianXing.Size = New System.Drawing.Size(88, 21)
        Me.txtPianXing.TabIndex = 3
        Me.txtPianXing.Text = ""
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(6, 54)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "板支座偏心:"
        '
        'txtZhiZhouDeep
        '
        Me.txtZhiZhouDeep.Location = New System.Drawing.Point(8, 29)
        Me.txtZhiZhouDeep.Name = "txtZhiZhouDeep"
        Me.txtZhiZhouDeep.Size = New System.Drawing.Size(88, 21)
        Me.txtZhiZhouDeep.TabIndex = 1
        Me.txtZhiZhouDeep.Text = "300"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(7, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "板支座厚度:"
        '
        'btDel
        '
        Me.btDel.Location = New System.Drawing.Point(35, 123)
        Me.btDel.Name = "btDel"
        Me.btDel.Size = New System.Drawing.Size(34, 16)
        Me.btDel.TabIndex = 2
        Me.btDel.Text = "-"
        '
        'btAdd
        '
        Me.btAdd.Location = New System.Drawing.Point(3, 123)
        Me.btAdd.Name = "btAdd"
        Me.btAdd.Size = New System.Drawing.Size(32, 16)
        Me.btAdd.TabIndex = 3
        Me.btAdd.Text = "+"
        '
        'ckXuanTiaoZZ
        '
        Me.ckXuanTiaoZZ.Location = New System.Drawing.Point(8, 138)
        Me.ckXuanTiaoZZ.Name = "ckXuanTiaoZZ"
        Me.ckXuanTiaoZZ.Size = New System.Drawing.Size(80, 24)
        Me.ckXuanTiaoZZ.TabIndex = 4
        Me.ckXuanTiaoZZ.Text = "悬挑支座"
        '
        'Frm_ZhiZhuoDeep
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(178, 160)
        Me.Controls.Add(Me.ckXuanTiaoZZ)
        Me.Controls.Add(Me.btAdd)
        Me.Controls.Add(Me.btDel)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ltbDeep)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_ZhiZhuoDeep"
        Me.ShowInTaskbar = False
        Me.Text = "板支座定义/选择"
        Me.TopMost = True
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
